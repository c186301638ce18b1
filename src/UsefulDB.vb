' Shared OleDb helpers for row lookups, counts, schema changes and changing a database file's
' password. SameData and RefData build a SELECT on the caller's open connection, with table and
' column names spliced into the text and the compared value bound as the single positional
' parameter. CountData reuses a command the caller prepared, while TableAdd and FieldAdd run DDL
' whose errors reach the caller. dbPassEdite opens its own exclusive connection and can call
' itself again with an old password the user types.
Imports System.Data.OleDb
Module UsefulDB
    '同一データ検索共通ファンクション
    Public Function SameData(ByRef yr_sdCON As OleDbConnection, ByVal sTable As String, ByVal sFilde As String, ByVal Sdata As String) As Boolean
        'コマンドオブジェクトを生成。
        Dim sdTmpCMD As New OleDbCommand
        Dim sdRead As OleDbDataReader = Nothing
        Try
            sdTmpCMD.Connection = yr_sdCON
            ' Only the value is a parameter; the table and column names go straight into the SQL
            ' text, so they must be valid identifiers.
            sdTmpCMD.CommandText = "SELECT " & sFilde & " FROM " & _
                                        sTable & " WHERE " & sFilde & " =?"
            ' OleDb binds parameters by position, so the name is only a label; Nothing is sent as
            ' an empty string.
            sdTmpCMD.Parameters.AddWithValue("@Sdata", If(Sdata, ""))

            sdRead = sdTmpCMD.ExecuteReader
            ' No rows, or a failure before the first row, returns False after any message box.
            SameData = False
            Do While sdRead.Read
                '同一データ有
                SameData = True
            Loop
        Catch ex As Exception
            MsgBox(ex.Message())
        Finally
            ' Only the reader and command are released; the connection stays open for the caller.
            If Not sdRead Is Nothing Then
                sdRead.Close()
            End If
            If Not sdTmpCMD Is Nothing Then
                sdTmpCMD.Dispose()
            End If
        End Try
    End Function
    '同一データ数検索共通ファンクション
    Public Function CountData(ByVal Ssql As String, ByRef yr_cdCMD As OleDbCommand) As Long
        Dim sdRead As OleDbDataReader = Nothing
        Try
            CountData = 0
            ' The caller's command supplies the connection and any parameters; only its text is
            ' replaced, and it is not disposed here.
            yr_cdCMD.CommandText = Ssql
            sdRead = yr_cdCMD.ExecuteReader
            ' The query must return a column named Cut, and each row overwrites the result, so
            ' rows giving 3 then 5 return 5; no rows return 0.
            Do While sdRead.Read
                '同一データ有
                CountData = CInt(sdRead.Item("Cut"))
            Loop
        Catch ex As Exception
            MsgBox(ex.Message())
        Finally
            If Not sdRead Is Nothing Then
                sdRead.Close()
            End If
        End Try
    End Function
    '参照データ呼出
    Public Function RefData(ByRef yr_rdCON As OleDbConnection, ByRef sTable As String, ByRef sFilde As String, ByRef Sdata As String, ByRef sFildeR As String) As String
        Dim rdTmpCMD As OleDbCommand = Nothing
        Dim Sreturn As String = ""
        Dim sqlread As OleDbDataReader = Nothing
        Try
            '参照データ検索
            rdTmpCMD = New OleDbCommand
            rdTmpCMD.Connection = yr_rdCON
            rdTmpCMD.CommandText = "SELECT " & sFildeR & " FROM " & sTable & _
                                    " WHERE " & sFilde & " =?"
            rdTmpCMD.Parameters.AddWithValue("@Sdata", If(Sdata, ""))
            sqlread = rdTmpCMD.ExecuteReader

            If sqlread.HasRows Then
                ' Keeps only the last matching value, passed through StrCheck.
                Do Until Not sqlread.Read
                    Sreturn = StrCheck(sqlread(sFildeR))
                Loop
            End If
        Catch ex As Exception
        Finally
            If sqlread IsNot Nothing AndAlso sqlread.IsClosed = False Then
                sqlread.Close()
            End If
            If Not rdTmpCMD Is Nothing Then
                rdTmpCMD.Dispose()
            End If
        End Try
        ' Returns "" both when nothing matched and when any step failed, because the Catch is
        ' empty and shows nothing.
        Return Sreturn
    End Function

    'ＤＢ　テーブル作成
    Public Function TableAdd(ByRef yr_dcCON As OleDbConnection, ByRef S_table As String) As Boolean
        Dim dcTmpCMD As New OleDbCommand
        dcTmpCMD.Connection = yr_dcCON
        Dim Scom As String = ""

        ' DI_ID is auto-numbered and is the key; CO_ID must exist in considerations(CO_ID), which
        ' must already exist, and deleting or changing a consideration cascades to these rows.
        dcTmpCMD.CommandText = "CREATE TABLE " & S_table & _
        "(DI_ID int IDENTITY(1,1) NOT NULL," & _
        "CO_ID nvarchar(18) NOT NULL," & _
        "DI_dhdID int NOT NULL," & _
        "DI_uke_kai int NULL," & _
        "DI_sizi_kai int NULL," & _
        "DI_cons_add int NULL," & _
        "DI_dr_add int NULL," & _
        "DI_yakuzai int NULL," & _
        "DI_tyouzai int NULL," & _
        "DI_point int NULL," & _
        "DI_ho_taisyou int NULL," & _
        "DI_ho_go int NULL," & _
        "DI_ko1_taisyou int NULL," & _
        "DI_ko1_go int NULL," & _
        "DI_ko2_taisyou int NULL," & _
        "DI_ko2_go int NULL," & _
        "DI_ko3_taisyou int NULL," & _
        "DI_ko3_go int NULL," & _
        "DI_ko4_taisyou int NULL," & _
        "DI_ko4_go int NULL," & _
"CONSTRAINT DI_ID PRIMARY KEY (DI_ID)," & _
"CONSTRAINT consid_dispe FOREIGN KEY (CO_ID) REFERENCES considerations(CO_ID)" & _
"ON DELETE CASCADE ON UPDATE CASCADE)" & _
" "
        ' There is no Try here, so a failing CREATE, such as for an existing table, raises to the
        ' caller and True only follows success.
        Dim reccnt As Integer = dcTmpCMD.ExecuteNonQuery()
        If dcTmpCMD IsNot Nothing Then
            dcTmpCMD.Dispose()
        End If
        Return True
    End Function
    'ＤＢ　テーブルフィールド作成・削除
    Public Function FieldAdd(ByRef yr_dcCON As OleDbConnection, ByRef S_table As String, _
                             ByRef S_field As String, ByRef Bmake As Boolean, _
                             ByRef I_type As Integer, ByRef I_size As Integer, _
                             ByRef B_AllowZeroLen As Boolean, _
                             ByRef B_Required As Boolean) As Boolean

        Dim dcTmpCMD As New OleDbCommand
        Dim Scom As String = ""
        dcTmpCMD.Connection = yr_dcCON
        ' With both flags set, Scom becomes " NOT NULL DEFAULT ''".
        If B_Required = True Then
            Scom = " NOT NULL"
        End If
        If B_AllowZeroLen = True Then
            Scom = Scom & " DEFAULT ''"
        End If
        ' When Bmake is False the column is dropped and the type, size and flags are not used.
        If Bmake = True Then
            'フィールド作成
            Select Case I_type
                Case 202
                    ' Only this type uses I_size and Scom, e.g. field Name, size 50, both flags:
                    ' "ALTER TABLE t ADD COLUMN Name VARCHAR(50) NOT NULL DEFAULT ''".
                    dcTmpCMD.CommandText = "ALTER TABLE " & S_table & " ADD COLUMN " & _
                                        S_field & " VARCHAR(" & I_size & ")" & Scom
                Case 203
                    dcTmpCMD.CommandText = "ALTER TABLE " & S_table & " ADD COLUMN " & _
                                         S_field & " LONGVARCHAR"
                Case 3
                    dcTmpCMD.CommandText = "ALTER TABLE " & S_table & " ADD COLUMN " & _
                                         S_field & " INT"
                Case 4
                    dcTmpCMD.CommandText = "ALTER TABLE " & S_table & " ADD COLUMN " & _
                                         S_field & " REAL"
                Case 5
                    dcTmpCMD.CommandText = "ALTER TABLE " & S_table & " ADD COLUMN " & _
                                         S_field & " FLOAT"
                Case 7
                    dcTmpCMD.CommandText = "ALTER TABLE " & S_table & " ADD COLUMN " & _
                                         S_field & " DATETIME"
            End Select
        Else
            'フィールド削除
            dcTmpCMD.CommandText = "ALTER TABLE " & S_table & " DROP COLUMN " & S_field

        End If
        Dim reccnt As Integer = dcTmpCMD.ExecuteNonQuery()
        If dcTmpCMD IsNot Nothing Then
            dcTmpCMD.Dispose()
        End If
        Return True
    End Function
    'データベースパスワード編集
    ''' <summary>
    ''' Returns True only when the password was changed, on the first try or a retry.
    ''' </summary>
    Public Function dbPassEdite(ByVal Sbd_file As String, ByVal Snew_pass As String, ByVal Sold_pass As String) As Boolean
        Dim con As New OleDbConnection()
        ' Snew_pass gets wrapped in brackets below, so retries pass this original text to avoid
        ' double brackets.
        Dim sNewPlain As String = Snew_pass
        Try
            ''接続文字列を設定
            Dim sqlConnectionString As String = ""
            ' Values other than 1 or 2 leave the provider out of the string.
            If IniB.I_db_connect = 1 Then
                '32bit   
                sqlConnectionString = _
                "Provider=Microsoft.Jet.OLEDB.4.0;"
            ElseIf IniB.I_db_connect = 2 Then
                '64bit   
                sqlConnectionString = _
                "Provider=Microsoft.ACE.OLEDB.12.0;"
            End If
            ''データベースファイル名
            sqlConnectionString = _
                   sqlConnectionString & "Data Source=" & Sbd_file & ";"
            ' An empty old password means the file has none, so nothing is added.
            If Sold_pass <> "" Then
                'データベースパスワード
                sqlConnectionString = sqlConnectionString & _
                    "Jet OLEDB:Database Password=" & Sold_pass & ";"
            End If
            ''共有モード
            sqlConnectionString = sqlConnectionString & _
                "Mode=Share Exclusive;"
            ' The password change needs the file opened exclusively, hence the Share Exclusive
            ' mode above.
            con.ConnectionString = sqlConnectionString

            '接続する
            con.Open()

            ' Empty passwords become the keyword NULL and others are bracketed, new before old,
            ' e.g. new "abc" with no old gives "ALTER DATABASE PASSWORD [abc] NULL".
            If Sold_pass = "" Then
                Sold_pass = "NULL"
            Else
                Sold_pass = "[" & Sold_pass & "]"
            End If
            If Snew_pass = "" Then
                Snew_pass = "NULL"
            Else
                Snew_pass = "[" & Snew_pass & "]"
            End If
            'パスワード変更
            Dim sSql As String = _
                "ALTER DATABASE PASSWORD " & Snew_pass & " " & Sold_pass
            Dim adoxCat As New OleDbCommand(sSql, con)

            adoxCat.ExecuteNonQuery()

            'データベースを閉じる
            con.Close()
            con.Dispose()
            Return True

        Catch Ex As Exception
            con.Dispose()
            ' Matches the provider's exact wrong-password message text; any other message is just
            ' shown below.
            If Ex.Message = "パスワードが正しくありません。" Then

                Sold_pass = InputBox("旧データベースパスワードが正しくありません。旧データベースパスワードを入力してください。")
                ' A typed password of 5 to 15 characters is retried at once; other lengths,
                ' including a cancelled box, ask Yes/No and on Yes retry with that same value.
                If Len(Sold_pass) > 4 And Len(Sold_pass) < 16 Then
                    ' Each retry opens a new connection and can recurse again until success, a No
                    ' answer or another error.
                    Return dbPassEdite(Sbd_file, sNewPlain, Sold_pass)
                Else
                    If MsgBox("旧データベースパスワードが正しくありません。再度入力しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Return dbPassEdite(Sbd_file, sNewPlain, Sold_pass)
                    End If
                End If
            Else
                MessageBox.Show(Ex.Message)
            End If
        Finally
        End Try
        ' Reached after a No answer or a non-password error.
        Return False
    End Function

End Module
