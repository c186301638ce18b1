' Builds OLE DB connection strings for Access database files, hands out connections to the
' tyouzai, drug, youhou, reki, yakusoku, stock and guide databases, fills the two-row department
' table Sdepart, and creates a new youhou database through ADOX. Every Open* function except
' OpenNewGuideCON branches on IniB.BalwaysOpen. When it is true, the function returns a shared
' module-level connection, opening it first if it is closed. Otherwise it builds a fresh
' connection from ReadConnectDbMain and returns Nothing when the file is missing. The matching
' Close* routines close only in the non-shared mode, so pairing them works only if BalwaysOpen
' does not change between the open and the close. IniB.I_db_connect selects the Jet 4.0 provider
' (1) or the ACE 12.0 provider (2), both here and in the ADOX creation string.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports ADOX

Partial Module mainB




	''' <summary>
	''' Fills Sdepart as a parallel table of 37 departments, indexes 0 to 36. Row 0 holds the kanji
	''' or katakana name and row 1 holds the half-width katakana reading for the same index. Sdepart
	''' must already be sized to at least (1, 36), or these assignments throw.
	''' </summary>
	Private Sub KamokuSetMain()
		Sdepart(0, 0) = "内科"
		Sdepart(0, 1) = "小児科"
		Sdepart(0, 2) = "産婦人科"
		Sdepart(0, 3) = "外科"
		Sdepart(0, 4) = "整形外科"
		Sdepart(0, 5) = "皮膚科"
		Sdepart(0, 6) = "眼科"
		Sdepart(0, 7) = "耳鼻咽喉科"
		Sdepart(0, 8) = "精神科"
		Sdepart(0, 9) = "神経科"
		Sdepart(0, 10) = "神経内科"
		Sdepart(0, 11) = "心療内科"
		Sdepart(0, 12) = "呼吸器科"
		Sdepart(0, 13) = "消化器科"
		Sdepart(0, 14) = "循環器科"
		Sdepart(0, 15) = "アレルギー科"
		Sdepart(0, 16) = "リウマチ科"
		Sdepart(0, 17) = "形成外科"
		Sdepart(0, 18) = "美容外科"
		Sdepart(0, 19) = "リハビリ科"
		Sdepart(0, 20) = "脳神経外科"
		Sdepart(0, 21) = "呼吸器外科"
		Sdepart(0, 22) = "心臓血管外科"
		Sdepart(0, 23) = "小児外科"
		Sdepart(0, 24) = "産科"
		Sdepart(0, 25) = "婦人科"
		Sdepart(0, 26) = "気管食道科"
		Sdepart(0, 27) = "泌尿器科"
		Sdepart(0, 28) = "性病科"
		Sdepart(0, 29) = "肛門科"
		Sdepart(0, 30) = "理学診療科"
		Sdepart(0, 31) = "放射線科"
		Sdepart(0, 32) = "麻酔科"
		Sdepart(0, 33) = "歯科"
		Sdepart(0, 34) = "矯正歯科"
		Sdepart(0, 35) = "小児歯科"
		Sdepart(0, 36) = "歯科口腔外科"

		' Each index here must match the same index in row 0. Inserting or removing an entry in
		' only one row shifts every later name away from its reading.
		Sdepart(1, 0) = "ﾅｲｶ"
		Sdepart(1, 1) = "ｼｮｳﾆｶ"
		Sdepart(1, 2) = "ｻﾝﾌｼﾞﾝｶ"
		Sdepart(1, 3) = "ｹﾞｶ"
		Sdepart(1, 4) = "ｾｲｹｲｹﾞｶ"
		Sdepart(1, 5) = "ﾋﾌｶ"
		Sdepart(1, 6) = "ｶﾞﾝｶ"
		Sdepart(1, 7) = "ｼﾞﾋﾞｲﾝｺｳｶ"
		Sdepart(1, 8) = "ｾｲｼﾝｶ"
		Sdepart(1, 9) = "ｼﾝｹｲｶ"
		Sdepart(1, 10) = "ｼﾝｹｲﾅｲｶ"
		Sdepart(1, 11) = "ｼﾝﾘｮｳﾅｲｶ"
		Sdepart(1, 12) = "ｺｷｭｳｷｶ"
		Sdepart(1, 13) = "ｼｮｳｶｷｶ"
		Sdepart(1, 14) = "ｼﾞｭﾝｶﾝｷｶ"
		Sdepart(1, 15) = "ｱﾚﾙｷﾞｰｶ"
		Sdepart(1, 16) = "ﾘｭｳﾏﾁｶ"
		Sdepart(1, 17) = "ｹｲｾｲｹﾞｶ"
		Sdepart(1, 18) = "ﾋﾞﾖｳｹﾞｶ"
		Sdepart(1, 19) = "ﾘﾊﾋﾞﾘｶ"
		Sdepart(1, 20) = "ﾉｳｼﾝｹｲｹﾞｶ"
		Sdepart(1, 21) = "ｺｷｭｳｷｹﾞｶ"
		Sdepart(1, 22) = "ｼﾝｿﾞｳｹｯｶﾝｹﾞｶ"
		Sdepart(1, 23) = "ｼｮｳﾆｹﾞｶ"
		Sdepart(1, 24) = "ｻﾝｶ"
		Sdepart(1, 25) = "ﾌｼﾞﾝｶ"
		Sdepart(1, 26) = "ｷｶﾝｼｮｸﾄﾞｳｶ"
		Sdepart(1, 27) = "ﾋﾆｮｳｷｶ"
		Sdepart(1, 28) = "ｾｲﾋﾞｮｳｶ"
		Sdepart(1, 29) = "ｺｳﾓﾝｶ"
		Sdepart(1, 30) = "ﾘｶﾞｸｼﾝﾘｮｳｶ"
		Sdepart(1, 31) = "ﾎｳｼｬｾﾝｶ"
		Sdepart(1, 32) = "ﾏｽｲｶ"
		Sdepart(1, 33) = "ｼｶ"
		Sdepart(1, 34) = "ｷｮｾｲｼｶ"
		Sdepart(1, 35) = "ｼｮｳﾆｼｶ"
		Sdepart(1, 36) = "ｼｶｺｳｸｳｹﾞｶ"

	End Sub

	''' <summary>
	''' Returns the OLE DB connection string for SdbFile. It picks the provider from
	''' IniB.I_db_connect and adds the database password clause only when SpassWord is non-empty.
	''' </summary>
	Public Function ReadConnectDbMain(ByVal SdbFile As String, ByVal SpassWord As String) As String
		Dim ConnectDb As String

		' Starts empty so that an I_db_connect value other than 1 or 2 returns an empty string
		' instead of a provider string.
		ConnectDb = ""

		' Len of Nothing is 0 in Visual Basic, so a Nothing password takes the same no-password
		' branch as an empty one.
		If Len(SpassWord) > 0 Then
			If IniB.I_db_connect = 1 Then
				' The password is concatenated into the string as is, so a password containing a
				' semicolon changes how the rest of the string is parsed.
				ConnectDb = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & SdbFile & ";Jet OLEDB:Engine Type=5;Jet OLEDB:Database Password=" & SpassWord & ";"
			ElseIf IniB.I_db_connect = 2 Then
				ConnectDb = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & SdbFile & ";Jet OLEDB:Engine Type=5;Jet OLEDB:Database Password=" & SpassWord & ";"
			End If
		Else
			' For example, with I_db_connect = 2 and SdbFile "x.mdb" this branch yields
			' "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=x.mdb;Jet OLEDB:Engine Type=5;".
			If IniB.I_db_connect = 1 Then
				ConnectDb = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & SdbFile & ";Jet OLEDB:Engine Type=5;"
			ElseIf IniB.I_db_connect = 2 Then
				ConnectDb = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & SdbFile & ";Jet OLEDB:Engine Type=5;"
			End If
		End If


		ReadConnectDbMain = ConnectDb

	End Function


	''' <summary>
	''' Returns a connection to the tyouzai database, which is opened without a password. In shared
	''' mode it returns tyouzaiConnect, and the caller must not treat that object as its own.
	''' </summary>
	Public Function OpenNewTyouzaiCON() As OleDbConnection

		' Left as Nothing so that a missing file in non-shared mode reaches the caller as Nothing
		' rather than as an unopened object.
		Dim dbCON As OleDbConnection = Nothing

		If IniB.BalwaysOpen = True Then
			' Only a Closed state triggers Open. Any other state is returned untouched, so the
			' shared connection is expected to be fully set up before this is called.
			If tyouzaiConnect.State = ConnectionState.Closed Then tyouzaiConnect.Open()
			dbCON = tyouzaiConnect
		Else
			' The file check happens before Open, so a missing file yields Nothing rather than an
			' exception. Open can still throw, for example on a locked or damaged file, and that
			' exception reaches the caller.
			If My.Computer.FileSystem.FileExists(IniB.StyouDB_Sien) = True Then
				dbCON = New OleDbConnection()
				dbCON.ConnectionString = ReadConnectDbMain(IniB.StyouDB_Sien, "")
				dbCON.Open()
			End If
		End If
		OpenNewTyouzaiCON = dbCON

	End Function

	''' <summary>
	''' In shared mode this does nothing, which keeps tyouzaiConnect open for the next
	''' OpenNewTyouzaiCON. ByRef is declared, but the reference is never cleared, so the caller's
	''' variable still points at the closed object afterwards.
	''' </summary>
	Public Sub CloseNewTyouzaiCON(ByRef tyoCON As OleDbConnection)

		If IniB.BalwaysOpen = False Then
			If tyoCON Is Nothing = False Then
				tyoCON.Close()
			End If
		End If

	End Sub

	''' <summary>
	''' Same shape as OpenNewTyouzaiCON, but for the drug database. Here the connection string
	''' carries C_drug_pass, so the password clause is added whenever that constant is non-empty.
	''' </summary>
	Public Function OpenNewDrugCON() As OleDbConnection

		Dim dbCON As OleDbConnection = Nothing

		If IniB.BalwaysOpen = True Then
			If drugConnect.State = ConnectionState.Closed Then drugConnect.Open()
			dbCON = drugConnect
		Else
			If My.Computer.FileSystem.FileExists(IniB.SdrugDB_Sien) = True Then
				dbCON = New OleDbConnection()
				dbCON.ConnectionString = ReadConnectDbMain(IniB.SdrugDB_Sien, C_drug_pass)
				dbCON.Open()
			End If
		End If
		OpenNewDrugCON = dbCON

	End Function

	''' <summary>
	''' Closes a connection from OpenNewDrugCON, but only in non-shared mode. A Nothing argument is
	''' skipped.
	''' </summary>
	Public Sub CloseNewDrugCON(ByRef druCON As OleDbConnection)

		If IniB.BalwaysOpen = False Then
			If druCON Is Nothing = False Then
				druCON.Close()
			End If
		End If

	End Sub

	''' <summary>
	''' Returns the youhou database connection, which MakeYouhouDbMain can create at the same
	''' IniB.SyouhouDB path. No password is used.
	''' </summary>
	Public Function OpenNewYouhouCON() As OleDbConnection

		Dim dbCON As OleDbConnection = Nothing

		If IniB.BalwaysOpen = True Then
			If youhouConnect.State = ConnectionState.Closed Then youhouConnect.Open()
			dbCON = youhouConnect
		Else
			If My.Computer.FileSystem.FileExists(IniB.SyouhouDB) = True Then
				dbCON = New OleDbConnection()
				dbCON.ConnectionString = ReadConnectDbMain(IniB.SyouhouDB, "")
				dbCON.Open()
			End If
		End If
		OpenNewYouhouCON = dbCON

	End Function

	Public Sub CloseNewYouhouCON(ByRef youCON As OleDbConnection)

		If IniB.BalwaysOpen = False Then
			If youCON Is Nothing = False Then
				youCON.Close()
			End If
		End If

	End Sub


	''' <summary>
	''' Returns the reki database connection. Its password comes from IniB.Sreki_db_p, so the
	''' settings value decides whether a password clause is sent.
	''' </summary>
	Public Function OpenNewRekiCON() As OleDbConnection

		Dim dbCON As OleDbConnection = Nothing

		If IniB.BalwaysOpen = True Then
			If rekiConnect.State = ConnectionState.Closed Then rekiConnect.Open()
			dbCON = rekiConnect
		Else
			If My.Computer.FileSystem.FileExists(IniB.SrekiDB_Sien) = True Then
				dbCON = New OleDbConnection()
				dbCON.ConnectionString = ReadConnectDbMain(IniB.SrekiDB_Sien, IniB.Sreki_db_p)
				dbCON.Open()
			End If
		End If
		OpenNewRekiCON = dbCON

	End Function

	Public Sub CloseNewRekiCON(ByRef rekCON As OleDbConnection)

		If IniB.BalwaysOpen = False Then
			If rekCON Is Nothing = False Then
				rekCON.Close()
			End If
		End If

	End Sub

	''' <summary>
	''' Returns the yakusoku database connection, opened without a password. It follows the same
	''' shared or per-call rule as the other Open* functions.
	''' </summary>
	Public Function OpenNewYakusokuCON() As OleDbConnection

		Dim dbCON As OleDbConnection = Nothing

		If IniB.BalwaysOpen = True Then
			If yakusokuConnect.State = ConnectionState.Closed Then yakusokuConnect.Open()
			dbCON = yakusokuConnect
		Else
			If My.Computer.FileSystem.FileExists(IniB.SyakusokuDB) = True Then
				dbCON = New OleDbConnection()
				dbCON.ConnectionString = ReadConnectDbMain(IniB.SyakusokuDB, "")
				dbCON.Open()
			End If
		End If
		OpenNewYakusokuCON = dbCON

	End Function

	Public Sub CloseNewYakusokuCON(ByRef yasoCON As OleDbConnection)

		If IniB.BalwaysOpen = False Then
			If yasoCON Is Nothing = False Then
				yasoCON.Close()
			End If
		End If

	End Sub

	''' <summary>
	''' Returns the stock database connection. In shared mode it differs from the others: the
	''' connection is opened only when BdbStock is True.
	''' </summary>
	Public Function OpenNewStockCON() As OleDbConnection

		Dim dbCON As OleDbConnection = Nothing

		If IniB.BalwaysOpen = True Then
			If BdbStock = True Then
				If stockConnect.State = ConnectionState.Closed Then stockConnect.Open()
			End If
			' stockConnect is returned even when BdbStock is False, so in that case the caller can
			' receive a closed connection instead of Nothing.
			dbCON = stockConnect
		Else
			If My.Computer.FileSystem.FileExists(IniB.SstockFile) = True Then
				dbCON = New OleDbConnection()
				dbCON.ConnectionString = ReadConnectDbMain(IniB.SstockFile, "")
				dbCON.Open()
			End If
		End If
		OpenNewStockCON = dbCON

	End Function

	''' <summary>
	''' Closes a stock connection only in non-shared mode. In shared mode stockConnect keeps
	''' whatever state it had.
	''' </summary>
	Public Sub CloseNewStockCON(ByRef stoCON As OleDbConnection)

		If IniB.BalwaysOpen = False Then
			If stoCON Is Nothing = False Then
				stoCON.Close()
			End If
		End If

	End Sub

	''' <summary>
	''' Always builds a new connection to guide.mdb under SinfoDir\TaData, whatever the BalwaysOpen
	''' setting. No Close* partner appears here, so the caller closes it directly.
	''' </summary>
	Public Function OpenNewGuideCON() As OleDbConnection

		Dim dbCON As OleDbConnection

		' The object is created before the file check, so a missing guide.mdb returns a
		' non-Nothing connection that has no connection string and is not open. Callers must test
		' its State, not Nothing.
		dbCON = New OleDbConnection()
		If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\guide.mdb") = True Then
			dbCON.ConnectionString = ReadConnectDbMain(SinfoDir & "\TaData\guide.mdb", "")
			dbCON.Open()
		End If
		OpenNewGuideCON = dbCON

	End Function

	''' <summary>
	''' Creates a new Access file at IniB.SyouhouDB holding ten tables. Each table has an
	''' autoincrement integer primary key named XX_ID, where XX is the table's two-letter prefix,
	''' plus a text column and an integer sort column. Each table also has either an English text
	''' column or an integer flug column.
	''' </summary>
	Public Sub MakeYouhouDbMain()

		Dim cat As New Catalog
		Dim col As Column
		Dim tbl As Table
		Dim key As Key
		Dim strDdl As String = ""
		Dim strTable As String

		' The string is built inline rather than through ReadConnectDbMain, but it matches that
		' function's no-password result for the same provider choice.
		If IniB.I_db_connect = 1 Then
			strDdl = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IniB.SyouhouDB & _
					 ";Jet OLEDB:Engine Type=5;"
		ElseIf IniB.I_db_connect = 2 Then
			strDdl = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & IniB.SyouhouDB & _
					 ";Jet OLEDB:Engine Type=5;"
		End If
        ' Every failure, including the target file already existing, is caught and its message shown.
        ' The completion message appears only when all nine tables were appended.
        Try

            ' Catalog.Create makes the file and leaves cat.ActiveConnection open on it. The
            ' Finally block relies on this.
            cat.Create(strDdl)


            strTable = "naifukus"

            ' Each table is built fully in memory, with columns first and then the primary key,
            ' and it is written to the file only at cat.Tables.Append. A failure part way leaves
            ' the earlier tables in the new file.
            tbl = New Table
            tbl.Name = strTable

            With tbl
                'オートナンバー
                col = New Column
                ' ParentCatalog is assigned before the AutoIncrement property is touched, because
                ' ADOX exposes provider-specific column properties only once the column is bound
                ' to a catalog.
                With col
                    .Name = "NA_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    '親カタログを指定
                    .ParentCatalog = cat
                    '列のプロパティを取得
                    '列をオートナンバーに設定
                    .Properties("AutoIncrement").Value = True
                End With
                ' The autoincrement column is appended first, which makes it index 0. The nullable
                ' settings below count from this position.
                .Columns.Append(col, DataTypeEnum.adInteger)
                col = Nothing

                '文字型列追加
                .Columns.Append("NA_code", DataTypeEnum.adVarWChar, 3)
                ' The lengths given with adVarWChar are maximum character counts for the text
                ' fields, for example 50 for NA_naiyou.
                .Columns.Append("NA_naiyou", DataTypeEnum.adVarWChar, 50)
                .Columns.Append("NA_sort", DataTypeEnum.adInteger)
                .Columns.Append("NA_english", DataTypeEnum.adVarWChar, 100)

                ' With NA_ID at 0, index 1 is NA_code and index 4 is NA_english, so only those two
                ' columns are set nullable. Reordering the Append calls above changes which
                ' columns these indexes hit.
                .Columns(1).Attributes = ColumnAttributesEnum.adColNullable
                .Columns(4).Attributes = ColumnAttributesEnum.adColNullable
                'プライマリーキーの設定
                'インスタンス生成
                key = New Key
                ' The key takes the same name as its column and covers only XX_ID. That gives each
                ' table a single-column primary key on the autoincrement value.
                With key
                    .Name = "NA_ID"        'キーの名称を設定
                    .Type = KeyTypeEnum.adKeyPrimary    'キーのタイプを設定
                    '列を追加
                    .Columns.Append("NA_ID", DataTypeEnum.adVarWChar)
                End With
                'プライマリーキーを設定
                .Keys.Append(key)
                key = Nothing

            End With
            '出力パラメーターがあり、空でないキー制約の列を作成する場合は
            'Keys.Appendメソッドの前に追加する必要があります
            cat.Tables.Append(tbl)
            tbl = Nothing

            ' youtais, buis, ryous, kaisuus and hous all share one layout: ID, naiyou (20), sort,
            ' and english (50). Only english, at index 3, is made nullable.
            strTable = "youtais"

            tbl = New Table
            tbl.Name = strTable

            With tbl
                'オートナンバー
                col = New Column
                With col
                    .Name = "YO_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    '親カタログを指定
                    .ParentCatalog = cat
                    '列のプロパティを取得
                    '列をオートナンバーに設定
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(col, DataTypeEnum.adInteger)
                col = Nothing

                '文字型列追加
                .Columns.Append("YO_naiyou", DataTypeEnum.adVarWChar, 20)
                .Columns.Append("YO_sort", DataTypeEnum.adInteger)
                .Columns.Append("YO_english", DataTypeEnum.adVarWChar, 50)


                ' Index 3 is YO_english: 0 is YO_ID, 1 is YO_naiyou and 2 is YO_sort.
                .Columns(3).Attributes = ColumnAttributesEnum.adColNullable
                'プライマリーキーの設定
                'インスタンス生成
                key = New Key
                With key
                    .Name = "YO_ID"        'キーの名称を設定
                    .Type = KeyTypeEnum.adKeyPrimary    'キーのタイプを設定
                    '列を追加
                    .Columns.Append("YO_ID", DataTypeEnum.adVarWChar)
                End With
                'プライマリーキーを設定
                .Keys.Append(key)
                key = Nothing

            End With
            '出力パラメーターがあり、空でないキー制約の列を作成する場合は
            'Keys.Appendメソッドの前に追加する必要があります
            cat.Tables.Append(tbl)
            tbl = Nothing

            strTable = "buis"

            tbl = New Table
            tbl.Name = strTable

            With tbl
                'オートナンバー
                col = New Column
                With col
                    .Name = "BU_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    '親カタログを指定
                    .ParentCatalog = cat
                    '列のプロパティを取得
                    '列をオートナンバーに設定
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(col, DataTypeEnum.adInteger)
                col = Nothing

                '文字型列追加
                .Columns.Append("BU_naiyou", DataTypeEnum.adVarWChar, 20)
                .Columns.Append("BU_sort", DataTypeEnum.adInteger)
                .Columns.Append("BU_english", DataTypeEnum.adVarWChar, 50)

                .Columns(3).Attributes = ColumnAttributesEnum.adColNullable
                'プライマリーキーの設定
                'インスタンス生成
                key = New Key
                With key
                    .Name = "BU_ID"        'キーの名称を設定
                    .Type = KeyTypeEnum.adKeyPrimary    'キーのタイプを設定
                    '列を追加
                    .Columns.Append("BU_ID", DataTypeEnum.adVarWChar)
                End With
                'プライマリーキーを設定
                .Keys.Append(key)
                key = Nothing

            End With
            '出力パラメーターがあり、空でないキー制約の列を作成する場合は
            'Keys.Appendメソッドの前に追加する必要があります
            cat.Tables.Append(tbl)
            tbl = Nothing

            strTable = "ryous"

            tbl = New Table
            tbl.Name = strTable

            With tbl
                'オートナンバー
                col = New Column
                With col
                    .Name = "RY_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    '親カタログを指定
                    .ParentCatalog = cat
                    '列のプロパティを取得
                    '列をオートナンバーに設定
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(col, DataTypeEnum.adInteger)
                col = Nothing

                '文字型列追加
                .Columns.Append("RY_naiyou", DataTypeEnum.adVarWChar, 20)
                .Columns.Append("RY_sort", DataTypeEnum.adInteger)
                .Columns.Append("RY_english", DataTypeEnum.adVarWChar, 50)

                .Columns(3).Attributes = ColumnAttributesEnum.adColNullable
                'プライマリーキーの設定
                'インスタンス生成
                key = New Key
                With key
                    .Name = "RY_ID"        'キーの名称を設定
                    .Type = KeyTypeEnum.adKeyPrimary    'キーのタイプを設定
                    '列を追加
                    .Columns.Append("RY_ID", DataTypeEnum.adVarWChar)
                End With
                'プライマリーキーを設定
                .Keys.Append(key)
                key = Nothing

            End With
            '出力パラメーターがあり、空でないキー制約の列を作成する場合は
            'Keys.Appendメソッドの前に追加する必要があります
            cat.Tables.Append(tbl)
            tbl = Nothing

            strTable = "kaisuus"

            tbl = New Table
            tbl.Name = strTable

            With tbl
                'オートナンバー
                col = New Column
                With col
                    .Name = "KA_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    '親カタログを指定
                    .ParentCatalog = cat
                    '列のプロパティを取得
                    '列をオートナンバーに設定
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(col, DataTypeEnum.adInteger)
                col = Nothing

                '文字型列追加
                .Columns.Append("KA_naiyou", DataTypeEnum.adVarWChar, 20)
                .Columns.Append("KA_sort", DataTypeEnum.adInteger)
                .Columns.Append("KA_english", DataTypeEnum.adVarWChar, 50)

                .Columns(3).Attributes = ColumnAttributesEnum.adColNullable
                'プライマリーキーの設定
                'インスタンス生成
                key = New Key
                With key
                    .Name = "KA_ID"        'キーの名称を設定
                    .Type = KeyTypeEnum.adKeyPrimary    'キーのタイプを設定
                    '列を追加
                    .Columns.Append("KA_ID", DataTypeEnum.adVarWChar)
                End With
                'プライマリーキーを設定
                .Keys.Append(key)
                key = Nothing

            End With
            '出力パラメーターがあり、空でないキー制約の列を作成する場合は
            'Keys.Appendメソッドの前に追加する必要があります
            cat.Tables.Append(tbl)
            tbl = Nothing


            strTable = "hous"

            tbl = New Table
            tbl.Name = strTable

            With tbl
                'オートナンバー
                col = New Column
                With col
                    .Name = "HO_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    '親カタログを指定
                    .ParentCatalog = cat
                    '列のプロパティを取得
                    '列をオートナンバーに設定
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(col, DataTypeEnum.adInteger)
                col = Nothing

                '文字型列追加
                .Columns.Append("HO_naiyou", DataTypeEnum.adVarWChar, 20)
                .Columns.Append("HO_sort", DataTypeEnum.adInteger)
                .Columns.Append("HO_english", DataTypeEnum.adVarWChar, 50)

                .Columns(3).Attributes = ColumnAttributesEnum.adColNullable
                'プライマリーキーの設定
                'インスタンス生成
                key = New Key
                With key
                    .Name = "HO_ID"        'キーの名称を設定
                    .Type = KeyTypeEnum.adKeyPrimary    'キーのタイプを設定
                    '列を追加
                    .Columns.Append("HO_ID", DataTypeEnum.adVarWChar)
                End With
                'プライマリーキーを設定
                .Keys.Append(key)
                key = Nothing

            End With
            '出力パラメーターがあり、空でないキー制約の列を作成する場合は
            'Keys.Appendメソッドの前に追加する必要があります
            cat.Tables.Append(tbl)
            tbl = Nothing

            ' symptoms, actions, prefixs and suffixs share a second layout: ID, naiyou (60), sort,
            ' and an integer flug column. No attributes are set on any of their columns.
            strTable = "symptoms"

            tbl = New Table
            tbl.Name = strTable

            With tbl
                'オートナンバー
                col = New Column
                With col
                    .Name = "SY_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    '親カタログを指定
                    .ParentCatalog = cat
                    '列のプロパティを取得
                    '列をオートナンバーに設定
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(col, DataTypeEnum.adInteger)
                col = Nothing

                '文字型列追加
                .Columns.Append("SY_naiyou", DataTypeEnum.adVarWChar, 60)
                .Columns.Append("SY_sort", DataTypeEnum.adInteger)
                ' No nullable attribute is set on this table, so SY_naiyou, SY_sort and SY_flug
                ' keep the default attributes ADOX gives new columns.
                .Columns.Append("SY_flug", DataTypeEnum.adInteger)


                'プライマリーキーの設定
                'インスタンス生成
                key = New Key
                With key
                    .Name = "SY_ID"        'キーの名称を設定
                    .Type = KeyTypeEnum.adKeyPrimary    'キーのタイプを設定
                    '列を追加
                    .Columns.Append("SY_ID", DataTypeEnum.adVarWChar)
                End With
                'プライマリーキーを設定
                .Keys.Append(key)
                key = Nothing

            End With
            '出力パラメーターがあり、空でないキー制約の列を作成する場合は
            'Keys.Appendメソッドの前に追加する必要があります
            cat.Tables.Append(tbl)
            tbl = Nothing

            strTable = "actions"

            tbl = New Table
            tbl.Name = strTable

            With tbl
                'オートナンバー
                col = New Column
                With col
                    .Name = "AC_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    '親カタログを指定
                    .ParentCatalog = cat
                    '列のプロパティを取得
                    '列をオートナンバーに設定
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(col, DataTypeEnum.adInteger)
                col = Nothing

                '文字型列追加
                .Columns.Append("AC_naiyou", DataTypeEnum.adVarWChar, 60)
                .Columns.Append("AC_sort", DataTypeEnum.adInteger)
                .Columns.Append("AC_flug", DataTypeEnum.adInteger)


                'プライマリーキーの設定
                'インスタンス生成
                key = New Key
                With key
                    .Name = "AC_ID"        'キーの名称を設定
                    .Type = KeyTypeEnum.adKeyPrimary    'キーのタイプを設定
                    '列を追加
                    .Columns.Append("AC_ID", DataTypeEnum.adVarWChar)
                End With
                'プライマリーキーを設定
                .Keys.Append(key)
                key = Nothing

            End With
            '出力パラメーターがあり、空でないキー制約の列を作成する場合は
            'Keys.Appendメソッドの前に追加する必要があります
            cat.Tables.Append(tbl)
            tbl = Nothing

            strTable = "prefixs"

            tbl = New Table
            tbl.Name = strTable

            With tbl
                'オートナンバー
                col = New Column
                With col
                    .Name = "PR_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    '親カタログを指定
                    .ParentCatalog = cat
                    '列のプロパティを取得
                    '列をオートナンバーに設定
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(col, DataTypeEnum.adInteger)
                col = Nothing

                '文字型列追加
                .Columns.Append("PR_naiyou", DataTypeEnum.adVarWChar, 60)
                .Columns.Append("PR_sort", DataTypeEnum.adInteger)
                .Columns.Append("PR_flug", DataTypeEnum.adInteger)


                'プライマリーキーの設定
                'インスタンス生成
                key = New Key
                With key
                    .Name = "PR_ID"        'キーの名称を設定
                    .Type = KeyTypeEnum.adKeyPrimary    'キーのタイプを設定
                    '列を追加
                    .Columns.Append("PR_ID", DataTypeEnum.adVarWChar)
                End With
                'プライマリーキーを設定
                .Keys.Append(key)
                key = Nothing

            End With
            '出力パラメーターがあり、空でないキー制約の列を作成する場合は
            'Keys.Appendメソッドの前に追加する必要があります
            cat.Tables.Append(tbl)
            tbl = Nothing

            ' suffixs is the tenth and last table. Reaching the message below means every
            ' Tables.Append succeeded.
            strTable = "suffixs"

            tbl = New Table
            tbl.Name = strTable

            With tbl
                'オートナンバー
                col = New Column
                With col
                    .Name = "SU_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    '親カタログを指定
                    .ParentCatalog = cat
                    '列のプロパティを取得
                    '列をオートナンバーに設定
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(col, DataTypeEnum.adInteger)
                col = Nothing

                '文字型列追加
                .Columns.Append("SU_naiyou", DataTypeEnum.adVarWChar, 60)
                .Columns.Append("SU_sort", DataTypeEnum.adInteger)
                .Columns.Append("SU_flug", DataTypeEnum.adInteger)


                'プライマリーキーの設定
                'インスタンス生成
                key = New Key
                With key
                    .Name = "SU_ID"        'キーの名称を設定
                    .Type = KeyTypeEnum.adKeyPrimary    'キーのタイプを設定
                    '列を追加
                    .Columns.Append("SU_ID", DataTypeEnum.adVarWChar)
                End With
                'プライマリーキーを設定
                .Keys.Append(key)
                key = Nothing

            End With
            '出力パラメーターがあり、空でないキー制約の列を作成する場合は
            'Keys.Appendメソッドの前に追加する必要があります
            cat.Tables.Append(tbl)
            tbl = Nothing

            ' The success message is shown only if all ten tables were created without an
            ' exception.
            MsgBox("Youhou データーベースを作成しました。")

        Catch ex As Exception
            ' Any exception is shown only as its message and is not rethrown. The caller cannot
            ' tell success from failure, and a half-built file may remain at IniB.SyouhouDB.
            MsgBox(ex.Message)
        Finally
            ' Closes the connection that Catalog.Create opened so that the new file is not left
            ' locked. It runs on both the success path and the error path.
            If Not cat.ActiveConnection Is Nothing Then cat.ActiveConnection.Close()
        End Try


	End Sub

End Module
