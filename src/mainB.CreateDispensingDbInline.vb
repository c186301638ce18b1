' Builds a new, empty Access database file at a given path through ADOX and defines nineteen
' tables in it, one after another, inside a single Try block. Each table follows the same cycle: a
' new ADOX.Table is named, its columns are appended in order, some columns are then addressed by
' position to set Attributes, primary and foreign keys and unique indexes are added, and finally
' the table is appended to the shared catalog, which is when it is written to the file. Foreign
' keys point only at tables appended earlier, so the order of the table blocks is part of the
' design. The module-level I_db_connect picks the OLE DB provider, and the Finally block closes
' the catalog's connection whether or not building succeeded.
Imports System.IO
Imports ADOX

Partial Module mainB

    ''' <summary>
    ''' Creates the database at Sfilename and fills it with the table layout below. Sfilename goes
    ''' into the connection string as is, so it must be a file path the provider accepts as Data
    ''' Source. Nothing is returned and exceptions are not rethrown: success and failure are only
    ''' reported to the user by MsgBox, so a caller cannot tell from the call itself whether the
    ''' file is complete. Because Create makes the file before any table exists, a failure partway
    ''' leaves a file holding only the tables appended before the error.
    ''' </summary>
    Public Sub MakePrepareDbMain2(ByVal Sfilename As String)

        ' Loop counter reused by every table block to walk column positions when setting
        ' Attributes; the positions are zero-based and follow the order in which the columns were
        ' appended to that table.
        Dim c As Integer

        ' The single catalog shared by all table blocks; Create binds it to the new file, every
        ' cat.Tables.Append writes through it, and ActiveConnection, opened by Create, is what the
        ' Finally block closes.
        Dim cat As New ADOX.Catalog()
        Dim TBL As ADOX.Table
        Dim Col As ADOX.Column
        Dim Idx As ADOX.Index
        Dim Grp As ADOX.Group
        Dim Key As ADOX.Key
        Dim strTable As String
        Dim connect2 As String = ""

        ' I_db_connect 1 selects the Jet 4.0 provider and 2 the ACE 12.0 provider; Engine Type=5
        ' asks either one for a Jet 4.x format file. Any other value leaves connect2 empty, so
        ' Create gets no provider or data source and whatever it raises is handled by the Catch
        ' block.
        If I_db_connect = 1 Then
            connect2 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Sfilename & ";Jet OLEDB:Engine Type=5;"
        ElseIf I_db_connect = 2 Then
            connect2 = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Sfilename & ";Jet OLEDB:Engine Type=5;"
        End If

        Try
            ' Create makes the database file and opens the catalog on it; everything after this
            ' point adds objects to that new file.
            cat.Create(connect2)

            ' strTable only carries the current table name into TBL.Name; it is overwritten at the
            ' start of each block.
            strTable = "recepts"

            TBL = New ADOX.Table()
            TBL.Name = strTable
            With TBL
                ' The first four recepts columns come from ColumnProp, which receives the catalog,
                ' the column name, a type name as a string and a size, and returns a column that
                ' is appended as an object, so its settings come from ColumnProp rather than from
                ' the Type and Size arguments here.
                .Columns.Append(ColumnProp(cat, "RE_ID", "adVarWChar", 13, True, False, False, False, False), ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append(ColumnProp(cat, "RE_hoken", "adVarWChar", 15, True, False, False, False, False), ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append(ColumnProp(cat, "RE_tokki", "adVarWChar", 10, True, False, True, True, False), ADOX.DataTypeEnum.adVarWChar, 0)
                .Columns.Append(ColumnProp(cat, "RE_tekiyou", "adLongVarWChar", 0, False, False, True, True, False), ADOX.DataTypeEnum.adVarWChar, 0)
                ' From here the columns are appended by name, type and size. Their order fixes
                ' their positions in TBL.Columns, which matters in tables below where positions
                ' are used to set Attributes; recepts sets none.
                .Columns.Append("RE_memo", ADOX.DataTypeEnum.adLongVarWChar, 0)
                .Columns.Append("RE_No", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("RE_recerve", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("RE_data", ADOX.DataTypeEnum.adVarWChar, 10)

                'データタイプには、ADOX.DataTypeEnum.adVarWChar, 
                '          ADOX.DataTypeEnum.adLongVarWChar,
                '          ADOX.DataTypeEnum.adCurrency,
                '          ADOX.DataTypeEnum.adInteger,
                '          ADOX.DataTypeEnum.adBoolean,
                '          ADOX.DataTypeEnum.adDBDate, などがあり、定義定数は取得したい種類ごとに
                '              ADOX.KeyTypeEnum.*
                '              ADOX.DataTypeEnum.*
                '              ADOX.IndexNullsEnum.*
                '              ADOX.ColumnAttributesEnum.*　で定義し、

                Key = New ADOX.Key()
                ' RE_ID, a 13-character text column, becomes the primary key, so each recepts row
                ' needs a distinct, non-null RE_ID. considerations also has an RE_ID column of
                ' width 13, so the two stay in step if either width changes.
                Key.Name = "RE_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("RE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    ' Only the local reference is cleared so the variable can be reused; the key
                    ' itself already sits in TBL.Keys.
                    Key = Nothing
                End If

            End With
            ' The table and its columns and key are written to the file here; until this call
            ' nothing of recepts exists in the database.
            cat.Tables.Append(TBL)
            'DBのCatalogにあるtablesへのコレクションに、指定したTBLのtableを追加する。
            'この段階で、tableも初めて作成される。
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                ' Clears the local reference before the variable is reused for the next table; the
                ' appended table now belongs to cat.Tables.
                TBL = Nothing
            End If

            'n_customersテーブル
            strTable = "insu_custs"

            ' insu_custs holds one row per customer, keyed by the text IC_custTelID;
            ' considerations refers to it by that key.
            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL
                '（テーブルの）カラムコレクションに
                'カラムをNameとTypeとSize（文字列の場合、文字数）を指定して、追加する。
                'CURRENCYは１、TEXTは１２８、DATEは２２、MEMOは０，　で宣言する。
                'すでにDBに存在しているテーブルであれば、新たにテーブルは再作成されず、保存は維持される。
                .Columns.Append("IC_custTelID", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("IC_customer", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("IC_furigana", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("IC_distinction", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("IC_birthdate", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("IC_kind", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("IC_kubun", ADOX.DataTypeEnum.adVarWChar, 3)

                ' IN_ID, the four PU_nID columns and LO_ID are plain integers. No key is declared
                ' for them in this table, so the database does not check that their values match
                ' rows in insurances, publics or lo_publics.
                .Columns.Append("IN_ID", ADOX.DataTypeEnum.adInteger, 0)

                .Columns.Append("PU_1ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("PU_2ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("PU_3ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("PU_4ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("LO_ID", ADOX.DataTypeEnum.adInteger, 0)

                '以下は患者の問診記録
                .Columns.Append("IC_allergy", ADOX.DataTypeEnum.adVarWChar, 100)
                .Columns.Append("IC_dr_allergy", ADOX.DataTypeEnum.adVarWChar, 100) '患者の持参した玄関薬局のアレルギー 
                ' The remaining text columns have widths from 10 to 200 characters; a value longer
                ' than its column's size is not accepted by the provider, so widening a field
                ' means changing its size here.
                .Columns.Append("IC_heiyou", ADOX.DataTypeEnum.adVarWChar, 200)
                .Columns.Append("IC_otc_heiyou", ADOX.DataTypeEnum.adVarWChar, 100)
                .Columns.Append("IC_fukusayou", ADOX.DataTypeEnum.adVarWChar, 200)
                .Columns.Append("IC_taisitu", ADOX.DataTypeEnum.adVarWChar, 200)
                .Columns.Append("IC_address", ADOX.DataTypeEnum.adVarWChar, 100)
                .Columns.Append("IC_data", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("IC_mode", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("IC_memo", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("IC_comment", ADOX.DataTypeEnum.adVarWChar, 100)
                .Columns.Append("IC_flugs", ADOX.DataTypeEnum.adInteger)

                .Columns.Append("IC_reserve", ADOX.DataTypeEnum.adVarWChar, 20)

                ' Positions are zero-based in append order: 5, 6 and 7 are IC_kind, IC_kubun and
                ' IN_ID. Inserting or removing a column above shifts every position, so these
                ' loops must be updated together with the column list.
                For c = 5 To 7
                    .Columns(c).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                Next
                ' Positions 13 to 23 cover IC_allergy through IC_comment; position 24, IC_flugs,
                ' is deliberately outside this range and gets no Attributes value.
                For c = 13 To 23
                    .Columns(c).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                Next
                ' Position 25 is IC_reserve, the last of the 26 columns (positions 0 to 25).
                .Columns(25).Attributes = ADOX.ColumnAttributesEnum.adColFixed

                'VB を使用して ADO テーブルに主キーを追加する方法
                'http://support.microsoft.com/kb/322279/ja

                'タイプには、ADOX.DataTypeEnum.adVarWChar, 
                '          ADOX.DataTypeEnum.adLongVarWChar,
                '          ADOX.DataTypeEnum.adCurrency,
                '          ADOX.DataTypeEnum.adInteger,
                '          ADOX.DataTypeEnum.adBoolean,
                '          ADOX.DataTypeEnum.adDBDate, などがあり、定義定数は取得したい種類ごとに
                '              ADOX.KeyTypeEnum.*
                '              ADOX.DataTypeEnum.*
                '              ADOX.IndexNullsEnum.*
                '              ADOX.ColumnAttributesEnum.*　で定義し、  ・・では、　

                Key = New ADOX.Key()
                ' The primary key on IC_custTelID, a 15-character text column, makes it unique and
                ' required. considerations.IC_custTelID is also 15 characters and points back here
                ' through the insulieres_consid key.
                Key.Name = "IC_custTelID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("IC_custTelID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' A unique index on IC_customer that disallows nulls: a row with an empty
                ' IC_customer is refused, and a second customer with exactly the same IC_customer
                ' value as an existing one is refused as a duplicate.
                Idx = New ADOX.Index()
                Idx.Name = "IC_customer"
                Idx.Columns.Append("IC_customer", ADOX.DataTypeEnum.adVarWChar, 0)
                Idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                Idx.Unique = True
                .Indexes.Append(Idx)
                If Not Idx Is Nothing Then
                    Idx = Nothing
                End If

            End With
            ' insu_custs is written to the file now, which must happen before considerations,
            ' whose foreign key names this table.
            cat.Tables.Append(TBL)
            'DBのCatalogにあるtablesへのコレクションに、指定したTBLのtableを追加する。
            'この段階で、tableも初めて作成される。
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            ' departments is keyed by the integer DE_ID, which is not auto-numbered, so every
            ' insert must supply its own DE_ID; DHDs.DE_kID refers to it.
            strTable = "departments"

            'テーブルのコレクションに、指定したTBL(メンバ式)を追加
            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL
                'カラムコレクションに
                'カラムをNameとTypeとSize（文字列の場合、文字数）を指定して、追加する。
                '.Columns.Append(ColumnProp(cat, "S_ID", "adInteger", 0, True, True, True, False, False), _
                'ADOX.DataTypeEnum.adInteger, 0)の場合だと、AutoIncrementとなる。
                .Columns.Append("DE_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("DE_name", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DE_furigana", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DE_reserve", ADOX.DataTypeEnum.adVarWChar, 20)
                ' Positions 1 to 3 are DE_name, DE_furigana and DE_reserve, every column except
                ' the key DE_ID.
                For c = 1 To 3
                    .Columns(c).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                Next
                ' DE_ID becomes the primary key; the depa_DHD key in DHDs relates DE_kID to this
                ' column.
                Key = New ADOX.Key()
                Key.Name = "DE_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("DE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Unique, non-null index on DE_name: two departments cannot share the same name,
                ' and a department without a name cannot be stored.
                Idx = New ADOX.Index()
                Idx.Name = "DE_name"
                Idx.Columns.Append("DE_name", ADOX.DataTypeEnum.adVarWChar, 0)
                Idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                Idx.Unique = True
                .Indexes.Append(Idx)
                If Not Idx Is Nothing Then
                    Idx = Nothing
                End If

            End With
            ' Appended before DHDs, which needs departments to exist for its depa_DHD foreign key.
            cat.Tables.Append(TBL)

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            '医師テーブル
            strTable = "doctors"

            'テーブルのコレクションに、指定したTBL(メンバ式)を追加
            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL
                'カラムコレクションに
                'カラムをNameとTypeとSize（文字列の場合、文字数）を指定して、追加する。
                '.Columns.Append(ColumnProp(cat, "S_ID", "adInteger", 0, True, True, True, False, False), _
                'ADOX.DataTypeEnum.adInteger, 0)の場合だと、AutoIncrementとなる。
                .Columns.Append("DO_doctID", ADOX.DataTypeEnum.adVarWChar, 15)
                ' doctors is keyed by the 15-character text DO_doctID rather than by a generated
                ' number.
                .Columns.Append("DO_name", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DO_furigana", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("DO_flugs", ADOX.DataTypeEnum.adInteger)
                .Columns.Append("DO_reserve", ADOX.DataTypeEnum.adVarWChar, 20)
                ' Positions 2 to 4 are DO_furigana, DO_flugs and DO_reserve; DO_doctID (0) and
                ' DO_name (1) are left as they are.
                For c = 2 To 4
                    .Columns(c).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                Next
                ' Primary key on DO_doctID; DHDs.DO_kID has the same width of 15 and is related to
                ' it through the doct_DHD key.
                Key = New ADOX.Key()
                Key.Name = "DO_doctID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("DO_doctID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' DO_name must be present and unique, so two doctors with an identical name string
                ' cannot both be stored.
                Idx = New ADOX.Index()
                Idx.Name = "DO_name"
                Idx.Columns.Append("DO_name", ADOX.DataTypeEnum.adVarWChar, 0)
                Idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                Idx.Unique = True
                .Indexes.Append(Idx)
                If Not Idx Is Nothing Then
                    Idx = Nothing
                End If

            End With
            ' Written to the file before DHDs, whose doct_DHD key names this table.
            cat.Tables.Append(TBL)

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            '病院テーブル
            strTable = "hospitals"

            'テーブルのコレクションに、指定したTBL(メンバ式)を追加
            TBL = New ADOX.Table()
            ' hospitals is keyed by the 15-character text HO_telID; both DHDs and considerations
            ' point to it.
            TBL.Name = strTable

            With TBL
                'カラムコレクションに
                'カラムをNameとTypeとSize（文字列の場合、文字数）を指定して、追加する。
                '.Columns.Append(ColumnProp(cat, "S_ID", "adInteger", 0, True, True, True, False, False), _
                'ADOX.DataTypeEnum.adInteger, 0)の場合だと、AutoIncrementとなる。
                .Columns.Append("HO_telID", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("HO_medical", ADOX.DataTypeEnum.adVarWChar, 50)
                .Columns.Append("HO_furigana", ADOX.DataTypeEnum.adVarWChar, 50)
                .Columns.Append("HO_address", ADOX.DataTypeEnum.adVarWChar, 80)
                .Columns.Append("HO_ken", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("HO_tensuu", ADOX.DataTypeEnum.adVarWChar, 2)

                .Columns.Append("HO_code", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("HO_division", ADOX.DataTypeEnum.adVarWChar, 10)

                .Columns.Append("HO_flugs", ADOX.DataTypeEnum.adInteger)
                .Columns.Append("HO_reserve", ADOX.DataTypeEnum.adVarWChar, 20)

                ' Positions 2 to 7 are HO_furigana through HO_division; position 1, HO_medical, is
                ' skipped.
                For c = 2 To 7
                    .Columns(c).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                Next
                ' Position 9 is HO_reserve; position 8, HO_flugs, is left without an Attributes
                ' value.
                .Columns(9).Attributes = ADOX.ColumnAttributesEnum.adColFixed

                ' Primary key on HO_telID, the target of both hosp_DHD and hospi_consid, so its
                ' width of 15 must match DHDs.HO_kID and considerations.HO_telID.
                Key = New ADOX.Key()
                Key.Name = "HO_telID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("HO_telID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' HO_medical must be filled and unique across all hospitals; a second row with the
                ' same value is rejected.
                Idx = New ADOX.Index()
                Idx.Name = "HO_medical"
                Idx.Columns.Append("HO_medical", ADOX.DataTypeEnum.adVarWChar, 0)
                Idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                Idx.Unique = True
                .Indexes.Append(Idx)
                If Not Idx Is Nothing Then
                    Idx = Nothing
                End If

            End With
            ' hospitals must exist in the file before DHDs and considerations are appended, since
            ' both declare keys into it.
            cat.Tables.Append(TBL)

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            'DHD テーブル
            strTable = "DHDs"

            'テーブルのコレクションに、指定したTBL(メンバ式)を追加
            TBL = New ADOX.Table()
            ' DHDs links one doctor, one hospital and one department under a generated DHD_ID;
            ' cons_regis refers to these rows.
            TBL.Name = strTable

            With TBL
                'カラムコレクションに
                'カラムをNameとTypeとSize（文字列の場合、文字数）を指定して、追加する。
                '.Columns.Append(ColumnProp(cat, "S_ID", "adInteger", 0, True, True, True, False, False), _
                'ADOX.DataTypeEnum.adInteger, 0)の場合だと、AutoIncrementとなる。
                Col = New ADOX.Column()
                ' ParentCatalog is set before touching Properties because an ADOX column exposes
                ' provider properties such as AutoIncrement only once it is tied to a catalog;
                ' reversing these two lines makes the property lookup fail.
                With Col
                    .Name = "DHD_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True

                End With
                ' The prepared Column object is appended, so its own Name and Type are used and
                ' DHD_ID will be numbered by the database on insert.
                .Columns.Append(Col, ADOX.DataTypeEnum.adInteger, 0)
                If Not Col Is Nothing Then
                    Col = Nothing
                End If

                ' DO_kID and HO_kID are 15 characters to match DO_doctID and HO_telID, and DE_kID
                ' is an integer to match DE_ID; each pair must keep the same type and width for
                ' its foreign key to hold.
                .Columns.Append("DO_kID", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("HO_kID", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("DE_kID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("DHD_flugs", ADOX.DataTypeEnum.adInteger, 0)

                ' The generated DHD_ID is the primary key; cons_regis.CR_dhdID refers to it.
                Key = New ADOX.Key()
                Key.Name = "DHD_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("DHD_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key from DO_kID to doctors.DO_doctID with both rules cascading. For
                ' example, if a doctor's DO_doctID is changed, every DHDs row holding the old
                ' value is changed with it, and deleting that doctor deletes those DHDs rows.
                Key = New ADOX.Key()
                Key.Name = "doct_DHD"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "doctors"
                Key.UpdateRule = ADOX.RuleEnum.adRICascade
                Key.DeleteRule = ADOX.RuleEnum.adRICascade
                Key.Columns.Append("DO_kID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("DO_kID").RelatedColumn = "DO_doctID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'FK関係
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Same pattern for hospitals: HO_kID must match an existing HO_telID, and changing
                ' or deleting a hospital carries over to its DHDs rows.
                Key = New ADOX.Key()
                Key.Name = "hosp_DHD"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "hospitals"
                Key.UpdateRule = ADOX.RuleEnum.adRICascade
                Key.DeleteRule = ADOX.RuleEnum.adRICascade
                Key.Columns.Append("HO_kID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("HO_kID").RelatedColumn = "HO_telID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'FK関係
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Same pattern for departments: DE_kID must match an existing DE_ID, with updates
                ' and deletes cascading into DHDs.
                Key = New ADOX.Key()
                Key.Name = "depa_DHD"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "departments"
                Key.UpdateRule = ADOX.RuleEnum.adRICascade
                Key.DeleteRule = ADOX.RuleEnum.adRICascade
                Key.Columns.Append("DE_kID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("DE_kID").RelatedColumn = "DE_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'FK関係
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

            End With
            ' DHDs is appended only after doctors, hospitals and departments, the three tables its
            ' foreign keys name.
            cat.Tables.Append(TBL)

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            '契約テーブル
            strTable = "considerations"

            'テーブルのコレクションに、指定したTBL(メンバ式)を追加
            TBL = New ADOX.Table()
            ' considerations has one row per CO_ID and ties a customer and a hospital to the
            ' amounts held in its integer columns; cons_regis, hokens and the four kouhi tables
            ' hang off it.
            TBL.Name = strTable

            With TBL
                '.Columns.Append(ColumnProp(cat, "S_ID", "adInteger", 0, True, True, True, False, False), _
                'ADOX.DataTypeEnum.adInteger, 0)の場合だと、AutoIncrementとなる。
                'カラムコレクションに
                'カラムをNameとTypeとSize（文字列の場合、文字数）を指定して、追加する。
                '          ADOX.DataTypeEnum.adLongVarWChar,
                '          ADOX.DataTypeEnum.adCurrency,
                '          ADOX.DataTypeEnum.adInteger,
                '          ADOX.DataTypeEnum.adBoolean,
                '          ADOX.DataTypeEnum.adDBDate, などがあり、定義定数は取得したい種類ごとに
                'すでにDBに存在しているテーブルであれば、新たにテーブルは再作成されず、保存は維持される。

                .Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 18)
                ' IC_custTelID and HO_telID repeat the names and 15-character width of the keys
                ' they point to in insu_custs and hospitals.
                .Columns.Append("IC_custTelID", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("HO_telID", ADOX.DataTypeEnum.adVarWChar, 15)
                .Columns.Append("CO_consdate", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("CO_kubun", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_insu", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_lo_pub", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_wari", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_bas_kubun", ADOX.DataTypeEnum.adVarWChar, 2)
                .Columns.Append("CO_basis", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("CO_cons_add", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_dr_add", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_yakuzai", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_tyouzai", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_bas_add", ADOX.DataTypeEnum.adVarWChar, 150)
                .Columns.Append("CO_add", ADOX.DataTypeEnum.adVarWChar, 150)
                .Columns.Append("CO_point", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_hutan_wari", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_except", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_bear", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_lo_bear", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_kind", ADOX.DataTypeEnum.adVarWChar, 5)
                .Columns.Append("CO_memo", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("CO_gengaku", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CO_tekiyou", ADOX.DataTypeEnum.adVarWChar, 50)
                .Columns.Append("CO_reserve", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("RE_ID", ADOX.DataTypeEnum.adVarWChar, 13)
                .Columns.Append("CO_data", ADOX.DataTypeEnum.adVarWChar, 10)

                ' The positions set one by one here are 8 CO_bas_kubun, 9 CO_basis, 14 CO_bas_add,
                ' 15 CO_add, 21 CO_kind and 22 CO_memo, all text columns; the table has 28 columns
                ' at positions 0 to 27.
                .Columns(8).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(9).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(14).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(15).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(21).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(22).Attributes = ADOX.ColumnAttributesEnum.adColFixed

                ' Positions 24 to 27 are CO_tekiyou, CO_reserve, RE_ID and CO_data.
                For c = 24 To 27
                    .Columns(c).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                Next

                ' CO_ID, 18 characters of text, is the primary key; cons_regis, hokens and kouhi1s
                ' to kouhi4s each hold a CO_ID column of the same width pointing here.
                Key = New ADOX.Key()
                Key.Name = "CO_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key from IC_custTelID to insu_custs. Only UpdateRule is set to cascade,
                ' so a changed customer key is copied into considerations, while DeleteRule stays
                ' at its default and a customer that still has considerations rows cannot be
                ' deleted.
                Key = New ADOX.Key()
                Key.Name = "insulieres_consid"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "insu_custs"
                Key.UpdateRule = ADOX.RuleEnum.adRICascade
                Key.Columns.Append("IC_custTelID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("IC_custTelID").RelatedColumn = "IC_custTelID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key from HO_telID to hospitals with the same rules: key changes cascade,
                ' and a hospital referenced by considerations cannot be deleted.
                Key = New ADOX.Key()
                Key.Name = "hospi_consid"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "hospitals"
                Key.UpdateRule = ADOX.RuleEnum.adRICascade
                Key.Columns.Append("HO_telID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("HO_telID").RelatedColumn = "HO_telID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Unique, non-null index on RE_ID, so each considerations row carries its own
                ' RE_ID and no two rows share one; no foreign key to recepts is declared, so the
                ' value is not checked against that table.
                Idx = New ADOX.Index()
                Idx.Name = "RE_ID"
                Idx.Columns.Append("RE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                Idx.Unique = True
                .Indexes.Append(Idx)
                If Not Idx Is Nothing Then
                    Idx = Nothing
                End If

            End With
            ' considerations is written after insu_custs and hospitals, which its two foreign keys
            ' need.
            cat.Tables.Append(TBL)

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            '登録テーブル（処方箋用）
            strTable = "cons_regis"

            ' cons_regis holds rows under a generated CR_ID, each tied to one considerations row
            ' through CO_ID and one DHDs row through CR_dhdID; drug_regis and comments hang off
            ' it.
            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL
                '.Columns.Append(ColumnProp(cat, "S_ID", "adInteger", 0, True, True, True, False, False), 
                '                ADOX.DataTypeEnum.adInteger, 0)の場合だと、AutoIncrementとなる。
                'カラムコレクションに
                'カラムをNameとTypeとSize（文字列の場合、文字数）を指定して、追加する。
                'すでにDBに存在しているテーブルであれば、新たにテーブルは再作成されず、保存は維持される。

                Col = New ADOX.Column()
                ' Auto-numbered integer key, built with ParentCatalog set first for the same
                ' reason as in DHDs.
                With Col
                    .Name = "CR_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Col, ADOX.DataTypeEnum.adInteger, 0)
                If Not Col Is Nothing Then
                    Col = Nothing
                End If

                ' CO_ID keeps the 18-character width of considerations.CO_ID so the consid_coregi
                ' key can relate them.
                .Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 18)
                .Columns.Append("CR_CD_index", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("CR_C_index", ADOX.DataTypeEnum.adVarWChar, 3)
                ' CR_dhdID is an integer so it can hold a DHDs.DHD_ID value.
                .Columns.Append("CR_dhdID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CR_presdate", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("CR_consdate", ADOX.DataTypeEnum.adVarWChar, 10)

                .Columns.Append("CR_duringday", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CR_kata", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("CR_nomikata", ADOX.DataTypeEnum.adVarWChar, 80)
                ' CR_kaisuu is a single-precision number, so fractional counts can be stored,
                ' unlike the integer columns around it.
                .Columns.Append("CR_kaisuu", ADOX.DataTypeEnum.adSingle, 0)
                .Columns.Append("CR_C_kubun", ADOX.DataTypeEnum.adVarWChar, 4)
                .Columns.Append("CR_C_charge", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CR_D_charge", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CR_add", ADOX.DataTypeEnum.adVarWChar, 150)
                .Columns.Append("CR_kouhi1", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("CR_kouhi2", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("CR_kouhi3", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("CR_kouhi4", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("CR_hoken", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("CR_bunkatu", ADOX.DataTypeEnum.adVarWChar, 20)

                .Columns.Append("CR_reserve", ADOX.DataTypeEnum.adVarWChar, 20)

                ' Positions 14 to 21 are CR_add through CR_reserve, the last eight columns of the
                ' 22.
                For c = 14 To 21
                    .Columns(c).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                Next

                ' CR_ID is the primary key; drug_regis.CR_ID and comments.CR_ID refer to it.
                Key = New ADOX.Key()
                Key.Name = "CR_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("CR_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key to considerations with cascading update and delete. Deleting one
                ' considerations row deletes its cons_regis rows, and those deletions cascade on
                ' into drug_regis and comments through the keys defined below, so one delete can
                ' remove rows in four tables.
                Key = New ADOX.Key()
                Key.Name = "consid_coregi"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "considerations"
                Key.UpdateRule = ADOX.RuleEnum.adRICascade
                Key.DeleteRule = ADOX.RuleEnum.adRICascade
                Key.Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("CO_ID").RelatedColumn = "CO_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key from CR_dhdID to DHDs.DHD_ID with cascades; combined with the
                ' cascades in DHDs, deleting a doctor removes its DHDs rows and in turn the
                ' cons_regis rows that use them.
                Key = New ADOX.Key()
                Key.Name = "dhd_codrug"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "DHDs"
                Key.UpdateRule = ADOX.RuleEnum.adRICascade
                Key.DeleteRule = ADOX.RuleEnum.adRICascade
                Key.Columns.Append("CR_dhdID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("CR_dhdID").RelatedColumn = "DHD_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

            End With
            ' Appended after considerations and DHDs, the two tables its keys name, and before
            ' drug_regis and comments, which need it.
            cat.Tables.Append(TBL)
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            '登録テーブル（薬剤用）
            strTable = "drug_regis"

            ' drug_regis holds line rows under a generated DR_ID, each belonging to one cons_regis
            ' row through CR_ID.
            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL
                '.Columns.Append(ColumnProp(cat, "S_ID", "adInteger", 0, True, True, True, False, False), 
                '                ADOX.DataTypeEnum.adInteger, 0)の場合だと、AutoIncrementとなる。
                'カラムコレクションに
                'カラムをNameとTypeとSize（文字列の場合、文字数）を指定して、追加する。
                'すでにDBに存在しているテーブルであれば、新たにテーブルは再作成されず、保存は維持される。

                Col = New ADOX.Column()
                With Col
                    .Name = "DR_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Col, ADOX.DataTypeEnum.adInteger, 0)
                If Not Col Is Nothing Then
                    Col = Nothing
                End If

                ' CR_ID is an integer to match the auto-numbered cons_regis.CR_ID it points to.
                .Columns.Append("CR_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("D_ID", ADOX.DataTypeEnum.adVarWChar, 10)
                ' DR_yakka and DR_kosuu are single-precision numbers, so fractional values are
                ' kept.
                .Columns.Append("DR_yakka", ADOX.DataTypeEnum.adSingle, 0)
                .Columns.Append("DR_kosuu", ADOX.DataTypeEnum.adSingle, 0)
                .Columns.Append("DR_futan", ADOX.DataTypeEnum.adVarWChar, 1)
                .Columns.Append("DR_data", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("DR_asa", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("DR_syohou", ADOX.DataTypeEnum.adVarWChar, 12)

                ' Positions 5 to 8 are DR_futan, DR_data, DR_asa and DR_syohou, the four text
                ' columns at the end.
                For c = 5 To 8
                    .Columns(c).Attributes = ADOX.ColumnAttributesEnum.adColFixed

                Next

                ' DR_ID, the generated number, is the primary key.
                Key = New ADOX.Key()
                Key.Name = "DR_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("DR_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key to cons_regis with cascades: deleting a cons_regis row deletes its
                ' drug_regis rows, and a drug_regis row cannot be stored with a CR_ID that is not
                ' in cons_regis.
                Key = New ADOX.Key()
                Key.Name = "coregi_drregi"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "cons_regis"
                Key.UpdateRule = ADOX.RuleEnum.adRICascade
                Key.DeleteRule = ADOX.RuleEnum.adRICascade
                Key.Columns.Append("CR_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("CR_ID").RelatedColumn = "CR_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

            End With
            ' Written after cons_regis, which its foreign key names.
            cat.Tables.Append(TBL)
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            strTable = "comments"

            ' comments holds text lines under a generated CM_ID, each belonging to one cons_regis
            ' row.
            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL

                Col = New ADOX.Column()
                With Col
                    .Name = "CM_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Col, ADOX.DataTypeEnum.adInteger, 0)
                If Not Col Is Nothing Then
                    Col = Nothing
                End If

                .Columns.Append("CR_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("CM_code", ADOX.DataTypeEnum.adVarWChar, 10)
                ' CM_comment allows up to 76 characters; longer text must be split over several
                ' rows or the width changed here.
                .Columns.Append("CM_comment", ADOX.DataTypeEnum.adVarWChar, 76)

                ' Position 3 is CM_comment, the last of the four columns.
                .Columns(3).Attributes = ADOX.ColumnAttributesEnum.adColFixed

                Key = New ADOX.Key()
                Key.Name = "CM_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("CM_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key to cons_regis with cascades, so a cons_regis row's comment lines
                ' follow its updates and are deleted with it.
                Key = New ADOX.Key()
                Key.Name = "coregi_comment"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "cons_regis"
                Key.UpdateRule = ADOX.RuleEnum.adRICascade
                Key.DeleteRule = ADOX.RuleEnum.adRICascade
                Key.Columns.Append("CR_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("CR_ID").RelatedColumn = "CR_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

            End With
            ' Appended after cons_regis, like drug_regis.
            cat.Tables.Append(TBL)
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            'テーブルが外部キー設定のため、IDが自動増分である必要あり。

            strTable = "genmens"

            ' genmens is appended before insurances because the insurances block below declares a
            ' key that names this table.
            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL
                '.Columns.Append(ColumnProp(cat, "S_ID", "adInteger", 0, True, True, True, False, False), 
                '                ADOX.DataTypeEnum.adInteger, 0)の場合だと、AutoIncrementとなる。
                'カラムコレクションに
                'カラムをNameとTypeとSize（文字列の場合、文字数）を指定して、追加する。
                'すでにDBに存在しているテーブルであれば、新たにテーブルは再作成されず、保存は維持される。

                Col = New ADOX.Column()
                With Col
                    .Name = "GE_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Col, ADOX.DataTypeEnum.adInteger, 0)
                If Not Col Is Nothing Then
                    Col = Nothing
                End If

                ' IN_ID is an integer so it can hold the auto-numbered insurances.IN_ID value.
                .Columns.Append("IN_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("GE_bangou", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("GE_kubun", ADOX.DataTypeEnum.adVarWChar, 2)
                .Columns.Append("GE_wariai", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("GE_kingaku", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("GE_recerve", ADOX.DataTypeEnum.adVarWChar, 20)

                ' Position 2 is GE_bangou and position 6 is GE_recerve.
                .Columns(2).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(6).Attributes = ADOX.ColumnAttributesEnum.adColFixed

                ' The generated GE_ID is the primary key.
                Key = New ADOX.Key()
                Key.Name = "GE_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("GE_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' IN_ID is made unique and required here, so each IN_ID value can appear in at
                ' most one genmens row.
                Idx = New ADOX.Index()
                Idx.Name = "IN_ID"
                Idx.Columns.Append("IN_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                Idx.Unique = True
                .Indexes.Append(Idx)
                If Not Idx Is Nothing Then
                    Idx = Nothing
                End If
            End With
            ' genmens now exists in the file, ahead of insurances.
            cat.Tables.Append(TBL)
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            strTable = "insurances"

            ' insurances is keyed by the generated IN_ID; hokens refers to it through IH_ID.
            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL
                '.Columns.Append(ColumnProp(cat, "S_ID", "adInteger", 0, True, True, True, False, False), 
                '                ADOX.DataTypeEnum.adInteger, 0)の場合だと、AutoIncrementとなる。
                'カラムコレクションに
                'カラムをNameとTypeとSize（文字列の場合、文字数）を指定して、追加する。
                'すでにDBに存在しているテーブルであれば、新たにテーブルは再作成されず、保存は維持される。

                Col = New ADOX.Column()
                ' Auto-numbered integer key, prepared through the catalog like the other generated
                ' keys.
                With Col
                    .Name = "IN_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Col, ADOX.DataTypeEnum.adInteger, 0)
                If Not Col Is Nothing Then
                    Col = Nothing
                End If

                .Columns.Append("IN_insurance", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("IN_kigou", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("IN_bangou", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("IN_rate", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("IN_syokumu", ADOX.DataTypeEnum.adVarWChar, 2)
                .Columns.Append("IN_koufu_date", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("IN_yuukou_date", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("IN_recerve", ADOX.DataTypeEnum.adVarWChar, 20)

                ' Positions 2 and 3 are IN_kigou and IN_bangou.
                For c = 2 To 3
                    .Columns(c).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                Next
                ' Positions 5 to 8 are IN_syokumu, IN_koufu_date, IN_yuukou_date and IN_recerve;
                ' IN_insurance (1) and IN_rate (4) are left out of both loops.
                For c = 5 To 8
                    .Columns(c).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                Next

                ' IN_ID is the primary key that hokens.IH_ID points to.
                Key = New ADOX.Key()
                Key.Name = "IN_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("IN_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                Key = New ADOX.Key()
                Key.Name = "insu_genmen"
                Key.Type = ADOX.KeyTypeEnum.adKeyUnique
                Key.RelatedTable = "genmens"
                Key.UpdateRule = ADOX.RuleEnum.adRICascade
                Key.DeleteRule = ADOX.RuleEnum.adRICascade
                Key.Columns.Append("IN_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("IN_ID").RelatedColumn = "IN_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

            End With
            ' Appended after genmens and before hokens, which names it.
            cat.Tables.Append(TBL)
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            strTable = "hokens"

            ' hokens stores one set of integer amounts per considerations row and insurance, with
            ' the same column layout as the four kouhi tables that follow.
            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL

                Col = New ADOX.Column()
                With Col
                    .Name = "HK_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Col, ADOX.DataTypeEnum.adInteger, 0)
                If Not Col Is Nothing Then
                    Col = Nothing
                End If

                ' CO_ID (18 characters) points to considerations and IH_ID (integer) points to
                ' insurances.IN_ID.
                .Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 18)
                .Columns.Append("IH_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("HK_basis", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("HK_yakuzai", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("HK_tyouzai", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("HK_co_add", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("HK_dr_add", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("HK_point", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("HK_hutan_wari", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("HK_memo", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("HK_reserve", ADOX.DataTypeEnum.adVarWChar, 20)

                ' Positions 10 and 11 are HK_memo and HK_reserve, the two text columns at the end.
                .Columns(10).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(11).Attributes = ADOX.ColumnAttributesEnum.adColFixed

                ' The generated HK_ID is the primary key.
                Key = New ADOX.Key()
                Key.Name = "HK_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("HK_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key to considerations with no update or delete rule set, so neither
                ' cascades: a considerations row that still has hokens rows cannot be deleted or
                ' have its CO_ID changed until those rows are dealt with.
                Key = New ADOX.Key()
                Key.Name = "consid_hoken"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "considerations"
                Key.Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("CO_ID").RelatedColumn = "CO_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key from IH_ID to insurances.IN_ID with cascades, so deleting an
                ' insurance deletes the hokens rows that use it.
                Key = New ADOX.Key()
                Key.Name = "ins_hoken"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "insurances"
                Key.UpdateRule = ADOX.RuleEnum.adRICascade
                Key.DeleteRule = ADOX.RuleEnum.adRICascade
                Key.Columns.Append("IH_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("IH_ID").RelatedColumn = "IN_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

            End With
            ' Appended after considerations and insurances, the two tables its keys name.
            cat.Tables.Append(TBL)
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            strTable = "publics"

            ' publics is keyed by the generated PU_ID; each kouhi table points to it.
            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL
                '.Columns.Append(ColumnProp(cat, "S_ID", "adInteger", 0, True, True, True, False, False), 
                '                ADOX.DataTypeEnum.adInteger, 0)の場合だと、AutoIncrementとなる。
                'カラムコレクションに
                'カラムをNameとTypeとSize（文字列の場合、文字数）を指定して、追加する。
                'すでにDBに存在しているテーブルであれば、新たにテーブルは再作成されず、保存は維持される。

                Col = New ADOX.Column()
                With Col
                    .Name = "PU_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Col, ADOX.DataTypeEnum.adInteger, 0)
                If Not Col Is Nothing Then
                    Col = Nothing
                End If

                .Columns.Append("PU_No", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("PU_bangou", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("PU_rate", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("PU_nini", ADOX.DataTypeEnum.adVarWChar, 2)
                .Columns.Append("PU_itibu", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("PU_recerve", ADOX.DataTypeEnum.adVarWChar, 20)

                ' Positions 2, 4 and 6 are PU_bangou, PU_nini and PU_recerve; PU_No at position 1
                ' is left out.
                .Columns(2).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(4).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(6).Attributes = ADOX.ColumnAttributesEnum.adColFixed

                ' PU_ID is the primary key that kouhi1s to kouhi4s refer to.
                Key = New ADOX.Key()
                Key.Name = "PU_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("PU_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

            End With
            ' publics must be in the file before the four kouhi tables, whose pub_kouhiN keys name
            ' it.
            cat.Tables.Append(TBL)
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            ' kouhi1s to kouhi4s are built by four identical blocks differing only in the K1 to K4
            ' prefix and key names; a change to one layout has to be repeated in the other three
            ' to keep them alike.
            strTable = "kouhi1s"

            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL

                Col = New ADOX.Column()
                With Col
                    .Name = "K1_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Col, ADOX.DataTypeEnum.adInteger, 0)
                If Not Col Is Nothing Then
                    Col = Nothing
                End If

                ' CO_ID points to considerations and PU_ID to publics, matching those tables' key
                ' types.
                .Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 18)
                .Columns.Append("PU_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K1_basis", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K1_yakuzai", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K1_tyouzai", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K1_co_add", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K1_dr_add", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K1_point", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K1_hutan_wari", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K1_memo", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("K1_reserve", ADOX.DataTypeEnum.adVarWChar, 20)

                ' Positions 10 and 11 are K1_memo and K1_reserve.
                .Columns(10).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(11).Attributes = ADOX.ColumnAttributesEnum.adColFixed

                ' The generated K1_ID is the primary key.
                Key = New ADOX.Key()
                Key.Name = "K1_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("K1_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key to considerations without rules, so, as with hokens, a
                ' considerations row that has kouhi1s rows cannot be deleted or re-keyed while
                ' they remain.
                Key = New ADOX.Key()
                Key.Name = "consid_kouhi1"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "considerations"
                Key.Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("CO_ID").RelatedColumn = "CO_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key to publics without rules, so a publics row referenced from kouhi1s
                ' cannot be deleted.
                Key = New ADOX.Key()
                Key.Name = "pub_kouhi1"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "publics"
                Key.Columns.Append("PU_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("PU_ID").RelatedColumn = "PU_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

            End With
            ' Written after considerations and publics.
            cat.Tables.Append(TBL)
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            ' Same layout and keys as kouhi1s under the K2 prefix.
            strTable = "kouhi2s"

            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL

                Col = New ADOX.Column()
                With Col
                    .Name = "K2_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Col, ADOX.DataTypeEnum.adInteger, 0)
                If Not Col Is Nothing Then
                    Col = Nothing
                End If

                .Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 18)
                .Columns.Append("PU_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K2_basis", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K2_yakuzai", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K2_tyouzai", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K2_co_add", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K2_dr_add", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K2_point", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K2_hutan_wari", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K2_memo", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("K2_reserve", ADOX.DataTypeEnum.adVarWChar, 20)

                ' Positions 10 and 11 are K2_memo and K2_reserve.
                .Columns(10).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(11).Attributes = ADOX.ColumnAttributesEnum.adColFixed

                Key = New ADOX.Key()
                Key.Name = "K2_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("K2_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Like consid_kouhi1: no cascades, so referenced considerations rows are protected
                ' from deletion.
                Key = New ADOX.Key()
                Key.Name = "consid_kouhi2"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "considerations"
                Key.Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("CO_ID").RelatedColumn = "CO_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Like pub_kouhi1: references publics.PU_ID without cascades.
                Key = New ADOX.Key()
                Key.Name = "pub_kouhi2"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "publics"
                Key.Columns.Append("PU_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("PU_ID").RelatedColumn = "PU_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

            End With
            cat.Tables.Append(TBL)
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            ' Same layout and keys as kouhi1s under the K3 prefix.
            strTable = "kouhi3s"

            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL

                Col = New ADOX.Column()
                With Col
                    .Name = "K3_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Col, ADOX.DataTypeEnum.adInteger, 0)
                If Not Col Is Nothing Then
                    Col = Nothing
                End If

                .Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 18)
                .Columns.Append("PU_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K3_basis", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K3_yakuzai", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K3_tyouzai", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K3_co_add", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K3_dr_add", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K3_point", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K3_hutan_wari", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K3_memo", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("K3_reserve", ADOX.DataTypeEnum.adVarWChar, 20)

                ' Positions 10 and 11 are K3_memo and K3_reserve.
                .Columns(10).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(11).Attributes = ADOX.ColumnAttributesEnum.adColFixed

                Key = New ADOX.Key()
                Key.Name = "K3_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("K3_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key to considerations without cascades.
                Key = New ADOX.Key()
                Key.Name = "consid_kouhi3"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "considerations"
                Key.Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("CO_ID").RelatedColumn = "CO_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key to publics without cascades.
                Key = New ADOX.Key()
                Key.Name = "pub_kouhi3"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "publics"
                Key.Columns.Append("PU_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("PU_ID").RelatedColumn = "PU_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

            End With
            cat.Tables.Append(TBL)
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            ' Same layout and keys as kouhi1s under the K4 prefix.
            strTable = "kouhi4s"

            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL

                Col = New ADOX.Column()
                With Col
                    .Name = "K4_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Col, ADOX.DataTypeEnum.adInteger, 0)
                If Not Col Is Nothing Then
                    Col = Nothing
                End If

                .Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 18)
                .Columns.Append("PU_ID", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K4_basis", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K4_yakuzai", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K4_tyouzai", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K4_co_add", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K4_dr_add", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K4_point", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K4_hutan_wari", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("K4_memo", ADOX.DataTypeEnum.adVarWChar, 10)
                .Columns.Append("K4_reserve", ADOX.DataTypeEnum.adVarWChar, 20)

                ' Positions 10 and 11 are K4_memo and K4_reserve.
                .Columns(10).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(11).Attributes = ADOX.ColumnAttributesEnum.adColFixed

                Key = New ADOX.Key()
                Key.Name = "K4_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("K4_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key to considerations without cascades.
                Key = New ADOX.Key()
                Key.Name = "consid_kouhi4"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "considerations"
                Key.Columns.Append("CO_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("CO_ID").RelatedColumn = "CO_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

                ' Foreign key to publics without cascades.
                Key = New ADOX.Key()
                Key.Name = "pub_kouhi4"
                Key.Type = ADOX.KeyTypeEnum.adKeyForeign
                Key.RelatedTable = "publics"
                Key.Columns.Append("PU_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                Key.Columns("PU_ID").RelatedColumn = "PU_ID"
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

            End With
            cat.Tables.Append(TBL)
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            '地方公費1～4加入者情報公費テーブル
            strTable = "lo_publics"

            ' lo_publics declares no foreign keys and none of the tables above declares a key into
            ' it; insu_custs.LO_ID holds its numbers without a declared relation.
            TBL = New ADOX.Table()
            TBL.Name = strTable

            With TBL
                '.Columns.Append(ColumnProp(cat, "S_ID", "adInteger", 0, True, True, True, False, False), 
                '                ADOX.DataTypeEnum.adInteger, 0)の場合だと、AutoIncrementとなる。
                'カラムコレクションに
                'カラムをNameとTypeとSize（文字列の場合、文字数）を指定して、追加する。
                'すでにDBに存在しているテーブルであれば、新たにテーブルは再作成されず、保存は維持される。

                Col = New ADOX.Column()
                With Col
                    .Name = "LO_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Col, ADOX.DataTypeEnum.adInteger, 0)
                If Not Col Is Nothing Then
                    Col = Nothing
                End If

                .Columns.Append("LO_kigou", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("LO_No", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("LO_bangou", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("LO_wari", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("LO_gendo", ADOX.DataTypeEnum.adInteger, 0)
                .Columns.Append("LO_mozi", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("LO_recerve", ADOX.DataTypeEnum.adVarWChar, 20)

                ' Positions 2, 3, 6 and 7 are LO_No, LO_bangou, LO_mozi and LO_recerve; LO_kigou
                ' at position 1 is left out.
                .Columns(2).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(3).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(6).Attributes = ADOX.ColumnAttributesEnum.adColFixed
                .Columns(7).Attributes = ADOX.ColumnAttributesEnum.adColFixed

                ' The generated LO_ID is the primary key.
                Key = New ADOX.Key()
                Key.Name = "LO_ID"
                Key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                Key.Columns.Append("LO_ID", ADOX.DataTypeEnum.adVarWChar, 0)
                .Keys.Append(Key, ADOX.KeyTypeEnum.adKeyPrimary)
                'カラムに属性を付ける key(DB.keyのオブジェクト)へのコレクションに、Keyを追加する。
                'IndexをPRIMARY KEYやUNIQUEとして設定する。
                If Not Key Is Nothing Then
                    Key = Nothing
                End If

            End With
            ' Last table written; after this the file holds all nineteen tables.
            cat.Tables.Append(TBL)
            'テーブルのコレクションに、上のTBLを追加しました。

            If Not TBL Is Nothing Then
                TBL = Nothing
            End If

            ' Reached only when Create and every table append succeeded; an exception anywhere
            ' above jumps to the Catch block instead and this message is not shown.
            MsgBox("調剤データーベースを作成しました。")

        Catch ex As Exception
            ' Any failure, from an unknown I_db_connect value to a rejected column or key, is
            ' shown to the user as its message and then swallowed, so execution continues in the
            ' caller as if the call had returned normally.
            MsgBox(ex.Message)
        Finally
            ' ActiveConnection is checked first because it is not set if Create never ran to
            ' completion. CallByName calls Close through late binding, so this module needs no
            ' compile-time reference to the connection type, and closing it stops the catalog from
            ' keeping the new file open.
            If cat.ActiveConnection IsNot Nothing Then
                CallByName(cat.ActiveConnection, "Close", CallType.Method)
            End If
        End Try

    End Sub

End Module
