' Builds a new, empty dispensing database file and defines its whole table layout through ADOX.
' MakePrepareDbMain picks an OLE DB provider from the module-level I_db_connect and creates the
' file with a Catalog. It then builds a series of tables in the same way each time: a fresh Table
' is named, its columns come from ColumnProp, its primary key from KeyProp, its indexes from
' IndexProp and its references from RelatProp, and it is appended to the catalog. The order of the
' tables matters, because every table named in a RelatProp call is appended before the table that
' refers to it. The outcome is shown only through MsgBox, and the catalog's connection is closed
' in Finally whether creation succeeded or not.
Imports System.Data.OleDb
Imports ADOX


Partial Module mainB

    ''' <summary>
    ''' Sfilename is the path of the database file to create. Its connection string goes to
    ''' Catalog.Create, and every later step works through that one catalog, which is why cat is
    ''' handed to each ColumnProp call. Nothing is returned; the caller cannot tell success from
    ''' failure except by the message box shown to the user.
    ''' </summary>
    Public Sub MakePrepareDbMain(Sfilename As String)
        '調剤データーベースの作成
        Dim cat As New Catalog '関連付け
        ' Holds the name of the table currently being built. It is reassigned before each table
        ' block and read only by that block's .Name assignment.
        Dim strTable1 As String
        ' One variable is reused for every table, but each block assigns a brand-new ADOX.Table to
        ' it first. Columns, keys and indexes of one table therefore never carry over into the
        ' next.
        Dim tbl As Table '作成テーブル
        ' Starts as an empty string and is only filled by the two provider branches below.
        Dim strConnect As String = ""

        ' I_db_connect is a setting from outside this file. A value of 1 selects the Jet 4.0
        ' provider and 2 selects ACE 12.0. Any other value leaves strConnect empty when Create
        ' runs, and whatever exception follows ends up in the Catch block.
        If I_db_connect = 1 Then
            ' Engine Type=5 asks for the Jet 4 file format. Sfilename is placed into the string
            ' exactly as given.
            strConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Sfilename + ";Jet OLEDB:Engine Type=5;"
        ElseIf I_db_connect = 2 Then
            ' The ACE provider is used with the same Engine Type=5, so both branches produce the
            ' same file format. Only the provider that writes it differs.
            strConnect = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Sfilename + ";Jet OLEDB:Engine Type=5;"
        End If
        'データベース作成
        Try
            ' Create makes the new file and opens cat.ActiveConnection on it. This is the first
            ' statement in the Try, so if the provider or the file cannot be used, no table is
            ' built and control goes straight to the Catch message. The Finally block later
            ' depends on the connection opened here.
            cat.Create(strConnect)
            'テーブル定義テーブル
            strTable1 = "recepts"

            '診療録(レセプト)データ
            tbl = New ADOX.Table

            ' The With block fills the very table appended below. Columns are appended before the
            ' key so that the key's column already exists in the table.
            With tbl
                ' recepts has an 8-column layout keyed on RE_ID, a 13-character text value.
                ' considerations later has an RE_ID column of the same type and length, but no
                ' relation to this table is declared.
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "RE_ID", "adVarWChar", 13, False, False, False, False, False), DataTypeEnum.adVarWChar)        'レセプト通しID
                .Columns.Append(ColumnProp(cat, "RE_hoken", "adVarWChar", 15, False, False, False, False, False), DataTypeEnum.adVarWChar)     '保険ID
                .Columns.Append(ColumnProp(cat, "RE_tokki", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)       '特記事項
                ' RE_tekiyou and the RE_memo column below are the only adLongVarWChar columns in
                ' the whole database. Like the other non-text types, they pass a size of 0.
                .Columns.Append(ColumnProp(cat, "RE_tekiyou", "adLongVarWChar", 0, False, True, False, False, True), DataTypeEnum.adVarWChar)  '摘要欄
                .Columns.Append(ColumnProp(cat, "RE_memo", "adLongVarWChar", 0, False, True, False, False, True), DataTypeEnum.adVarWChar)     'レセプトメモ
                ' RE_No is an integer column, so its size argument is 0 like every other adInteger
                ' column here.
                .Columns.Append(ColumnProp(cat, "RE_No", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)           'レセプト記載番号
                .Columns.Append(ColumnProp(cat, "RE_recerve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)      '予備
                .Columns.Append(ColumnProp(cat, "RE_data", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)         'データベース保管関連
                '主キーと索引の設定
                .Keys.Append(KeyProp("RE_ID"), KeyTypeEnum.adKeyPrimary)
            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            ' Drops only the local reference, after cat.Tables.Append has already added the table
            ' to the catalog. Each following block creates a new Table, so this step has no effect
            ' on the tables already defined.
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If

            ' insu_custs is the patient master, keyed on the 15-character text IC_custTelID.
            ' considerations refers to it, which is why it is created before that table.
            strTable1 = "insu_custs"


            '患者データ
            tbl = New ADOX.Table

            ' IN_ID, PU_1ID to PU_4ID and LO_ID in this block are integers, matching the integer
            ' keys of insurances, publics and lo_publics. This table declares no relation keys,
            ' however, so those values are not checked against the other tables.
            With tbl
                .Name = strTable1

                ' IC_custTelID here and IC_custTelID in considerations are both text of length 15.
                ' The insulieres_consid relation pairs these two columns, so their type and length
                ' should be changed together.
                .Columns.Append(ColumnProp(cat, "IC_custTelID", "adVarWChar", 15, False, False, False, False, False), DataTypeEnum.adVarWChar)   '電話ID
                .Columns.Append(ColumnProp(cat, "IC_customer", "adVarWChar", 30, False, False, False, False, False), DataTypeEnum.adVarWChar)     '患者氏名
                .Columns.Append(ColumnProp(cat, "IC_furigana", "adVarWChar", 30, False, False, False, False, True), DataTypeEnum.adVarWChar) 'カナ
                .Columns.Append(ColumnProp(cat, "IC_distinction", "adVarWChar", 3, False, False, False, False, True), DataTypeEnum.adVarWChar)   '個人区分
                .Columns.Append(ColumnProp(cat, "IC_birthdate", "adVarWChar", 10, False, False, False, False, True), DataTypeEnum.adVarWChar)   '生年月日
                .Columns.Append(ColumnProp(cat, "IC_kind", "adVarWChar", 3, False, True, False, False, True), DataTypeEnum.adVarWChar)          '診察区分
                .Columns.Append(ColumnProp(cat, "IC_kubun", "adVarWChar", 3, False, True, False, False, True), DataTypeEnum.adVarWChar)         '納入区分
                .Columns.Append(ColumnProp(cat, "IN_ID", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)            '主保険ID
                .Columns.Append(ColumnProp(cat, "PU_1ID", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)           '公１ID
                .Columns.Append(ColumnProp(cat, "PU_2ID", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)           '公２ID
                .Columns.Append(ColumnProp(cat, "PU_3ID", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)           '公３ID
                .Columns.Append(ColumnProp(cat, "PU_4ID", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)           '公４ID
                .Columns.Append(ColumnProp(cat, "LO_ID", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)            '国保公ID
                ' The five clinical text columns from here down (allergies, diseases, OTC drugs,
                ' side effects, constitution notes) are 100 or 200 characters long. They are the
                ' widest plain text columns in this table.
                .Columns.Append(ColumnProp(cat, "IC_allergy", "adVarWChar", 100, False, True, False, False, True), DataTypeEnum.adVarWChar)   'アレルキ-《薬品》
                .Columns.Append(ColumnProp(cat, "IC_dr_allergy", "adVarWChar", 100, False, True, False, False, True), DataTypeEnum.adVarWChar)   'アレルギー《医師診断》
                .Columns.Append(ColumnProp(cat, "IC_heiyou", "adVarWChar", 200, False, True, False, False, True), DataTypeEnum.adVarWChar)       '病名《院内》
                .Columns.Append(ColumnProp(cat, "IC_otc_heiyou", "adVarWChar", 100, False, True, False, False, True), DataTypeEnum.adVarWChar)   '併用OTC薬
                .Columns.Append(ColumnProp(cat, "IC_fukusayou", "adVarWChar", 200, False, True, False, False, True), DataTypeEnum.adVarWChar)   '副作用
                .Columns.Append(ColumnProp(cat, "IC_taisitu", "adVarWChar", 200, False, True, False, False, True), DataTypeEnum.adVarWChar)     '体質特記
                .Columns.Append(ColumnProp(cat, "IC_address", "adVarWChar", 100, False, True, False, False, True), DataTypeEnum.adVarWChar)    '連絡先・現住所
                .Columns.Append(ColumnProp(cat, "IC_data", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)        'データ集計区分
                .Columns.Append(ColumnProp(cat, "IC_mode", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)        'モードの設定
                .Columns.Append(ColumnProp(cat, "IC_memo", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)        'メモ
                .Columns.Append(ColumnProp(cat, "IC_comment", "adVarWChar", 100, False, True, False, False, True), DataTypeEnum.adVarWChar)   'コメント１
                .Columns.Append(ColumnProp(cat, "IC_yakkyoku", "adVarWChar", 50, False, True, False, False, True), DataTypeEnum.adVarWChar)    '調剤薬局
                .Columns.Append(ColumnProp(cat, "IC_kakari_ya", "adVarWChar", 30, False, True, False, False, True), DataTypeEnum.adVarWChar)   '主治医
                ' IC_flugs is stored as an integer, unlike the text-based memo and reserve columns
                ' around it.
                .Columns.Append(ColumnProp(cat, "IC_flugs", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)         'フラグス設定
                .Columns.Append(ColumnProp(cat, "IC_reserve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)     '予備

                '主キーと索引の設定
                .Keys.Append(KeyProp("IC_custTelID"), KeyTypeEnum.adKeyPrimary)
                ' The name column gets an index with True as the second IndexProp argument.
                ' departments, doctors and hospitals do the same for their name columns, DE_name,
                ' DO_name and HO_medical.
                .Indexes.Append(IndexProp("IC_customer", True))
            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If
            ' departments is keyed on the integer DE_ID. DHDs later points at it through its
            ' integer DE_kID column.
            strTable1 = "departments"

            '部課名データ
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                ' DE_ID passes False as its eighth argument. Every integer ID key that passes True
                ' appears in a later table, starting with DHD_ID, whose own comment calls it a
                ' counter. DE_ID is therefore set up like the text key columns, not like those
                ' counters.
                .Columns.Append(ColumnProp(cat, "DE_ID", "adInteger", 0, False, False, False, False, False), DataTypeEnum.adVarWChar)          '部課ID
                .Columns.Append(ColumnProp(cat, "DE_name", "adVarWChar", 30, False, True, False, False, True), DataTypeEnum.adVarWChar)       '部課名
                .Columns.Append(ColumnProp(cat, "DE_furigana", "adVarWChar", 30, False, True, False, False, True), DataTypeEnum.adVarWChar)   'カナ
                .Columns.Append(ColumnProp(cat, "DE_reserve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)    '予備

                '主キーと索引の設定
                .Keys.Append(KeyProp("DE_ID"), KeyTypeEnum.adKeyPrimary)
                .Indexes.Append(IndexProp("DE_name", True))
            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If
            ' doctors is keyed on the 15-character text DO_doctID, which DHDs.DO_kID refers to.
            ' The table must exist before DHDs is appended.
            strTable1 = "doctors"

            '開業医・医師名
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                ' DO_doctID and DHDs.DO_kID are both adVarWChar of length 15. The doct_DHD
                ' relation ties them together, so they must stay the same type and length.
                .Columns.Append(ColumnProp(cat, "DO_doctID", "adVarWChar", 15, False, False, False, False, False), DataTypeEnum.adVarWChar)       '医師セットID
                .Columns.Append(ColumnProp(cat, "DO_name", "adVarWChar", 30, False, False, False, False, False), DataTypeEnum.adVarWChar)         '医師名
                .Columns.Append(ColumnProp(cat, "DO_furigana", "adVarWChar", 30, False, False, False, False, False), DataTypeEnum.adVarWChar)     'カタカナ
                .Columns.Append(ColumnProp(cat, "DO_flugs", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)           'フラグス
                .Columns.Append(ColumnProp(cat, "DO_reserve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)         '予備


                '主キーと索引の設定
                .Keys.Append(KeyProp("DO_doctID"), KeyTypeEnum.adKeyPrimary)
                .Indexes.Append(IndexProp("DO_name", True))
            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If
            ' hospitals is keyed on the 15-character HO_telID. Both DHDs.HO_kID and
            ' considerations.HO_telID refer to it, and both are declared with the same length of
            ' 15.
            strTable1 = "hospitals"

            '医療機関データ
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "HO_telID", "adVarWChar", 15, False, False, False, False, False), DataTypeEnum.adVarWChar)    '電話ID
                .Columns.Append(ColumnProp(cat, "HO_medical", "adVarWChar", 50, False, False, False, False, False), DataTypeEnum.adVarWChar)  '医療機関名
                .Columns.Append(ColumnProp(cat, "HO_furigana", "adVarWChar", 50, False, True, False, False, True), DataTypeEnum.adVarWChar)    'カナ
                .Columns.Append(ColumnProp(cat, "HO_address", "adVarWChar", 80, False, True, False, False, True), DataTypeEnum.adVarWChar)     '住所
                .Columns.Append(ColumnProp(cat, "HO_ken", "adVarWChar", 3, False, True, False, False, True), DataTypeEnum.adVarWChar)          '都道府県名
                ' HO_tensuu holds only 2 characters and HO_ken only 3. Both are short code-style
                ' text fields, not numbers.
                .Columns.Append(ColumnProp(cat, "HO_tensuu", "adVarWChar", 2, False, True, False, False, True), DataTypeEnum.adVarWChar)       '点数表
                .Columns.Append(ColumnProp(cat, "HO_code", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)        '医療機関コード
                .Columns.Append(ColumnProp(cat, "HO_division", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)    '区分
                .Columns.Append(ColumnProp(cat, "HO_flugs", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)         'フラグス(保留・紹介)
                .Columns.Append(ColumnProp(cat, "HO_reserve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)     '予備

                '主キーと索引の設定
                .Keys.Append(KeyProp("HO_telID"), KeyTypeEnum.adKeyPrimary)
                .Indexes.Append(IndexProp("HO_medical", True))
            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If

            ' DHDs ties one doctor, one hospital and one department together under a single
            ' integer DHD_ID. cons_regis.CR_dhdID and dispensings.DI_dhdID both carry that ID, but
            ' only cons_regis declares a relation back to this table.
            strTable1 = "DHDs"


            '開業医・部課・医療機関ID
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "DHD_ID", "adInteger", 0, False, False, False, True, False), DataTypeEnum.adVarWChar)      'DHD通しIDカウンター
                ' DO_kID and HO_kID are 15-character text columns that mirror DO_doctID and
                ' HO_telID. DE_kID below is an integer that mirrors DE_ID.
                .Columns.Append(ColumnProp(cat, "DO_kID", "adVarWChar", 15, False, False, False, False, False), DataTypeEnum.adVarWChar)   '開業医・医師ID
                .Columns.Append(ColumnProp(cat, "HO_kID", "adVarWChar", 15, False, False, False, False, False), DataTypeEnum.adVarWChar)   '医療機関ID
                .Columns.Append(ColumnProp(cat, "DE_kID", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)        '部課ID
                .Columns.Append(ColumnProp(cat, "DHD_flugs", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)     'フラグス

                '主キーと索引の設定
                .Keys.Append(KeyProp("DHD_ID"), KeyTypeEnum.adKeyPrimary)
                ' Each of the three link columns gets its own index with False as the IndexProp
                ' flag. This matches the index pattern used for foreign-key columns in the later
                ' tables.
                .Indexes.Append(IndexProp("DO_kID", False))
                .Indexes.Append(IndexProp("HO_kID", False))
                .Indexes.Append(IndexProp("DE_kID", False))

                '参照整合性のためのキー設定
                .Keys.Append(RelatProp("doct_DHD", "doctors", "adKeyForeign", True, True, "DO_kID", "DO_doctID"), KeyTypeEnum.adKeyPrimary)
                ' RelatProp arguments are: relation name, referenced table, key type name, two
                ' flags, local column and referenced column. hosp_DHD passes True, True, like
                ' doct_DHD above it. It works only because hospitals was appended earlier.
                .Keys.Append(RelatProp("hosp_DHD", "hospitals", "adKeyForeign", True, True, "HO_kID", "HO_telID"), KeyTypeEnum.adKeyPrimary)
                ' depa_DHD passes True, False, unlike the other two DHDs relations. The local and
                ' referenced columns are both integers.
                .Keys.Append(RelatProp("depa_DHD", "departments", "adKeyForeign", True, False, "DE_kID", "DE_ID"), KeyTypeEnum.adKeyPrimary)

            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If


            ' considerations is the central visit table, keyed on the 18-character CO_ID.
            ' cons_regis, hokens, kouhi1s to kouhi4s and dispensings all refer to it by CO_ID, so
            ' it must be appended before any of them.
            strTable1 = "considerations"


            '診察データ
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "CO_ID", "adVarWChar", 18, False, False, False, False, False), DataTypeEnum.adVarWChar)        '診療年月日＋
                ' The patient and hospital link columns reuse the exact names and lengths of the
                ' keys they refer to. The relation calls below therefore pass the same name for
                ' both the local and the referenced column.
                .Columns.Append(ColumnProp(cat, "IC_custTelID", "adVarWChar", 15, False, False, False, False, False), DataTypeEnum.adVarWChar) '電話ID
                .Columns.Append(ColumnProp(cat, "HO_telID", "adVarWChar", 15, False, False, False, False, False), DataTypeEnum.adVarWChar)     '電話ID
                ' CO_consdate is stored as 10-character text, not as a date type. cons_regis
                ' stores CR_presdate and CR_consdate the same way.
                .Columns.Append(ColumnProp(cat, "CO_consdate", "adVarWChar", 10, False, False, False, False, False), DataTypeEnum.adVarWChar)  '診療年月日
                .Columns.Append(ColumnProp(cat, "CO_kubun", "adInteger", 0, False, False, False, False, False), DataTypeEnum.adVarWChar)       '診療区分
                .Columns.Append(ColumnProp(cat, "CO_insu", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)         '保険ID
                .Columns.Append(ColumnProp(cat, "CO_lo_pub", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '国保公ID
                .Columns.Append(ColumnProp(cat, "CO_wari", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)        '負担割合
                .Columns.Append(ColumnProp(cat, "CO_bas_kubun", "adVarWChar", 2, False, True, False, False, True), DataTypeEnum.adVarWChar)   '基本診療料区分
                .Columns.Append(ColumnProp(cat, "CO_basis", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)      '基本診療料の点数
                .Columns.Append(ColumnProp(cat, "CO_cons_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '診療明細《診療行為）点数
                .Columns.Append(ColumnProp(cat, "CO_dr_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '老健点数の診療行為点数
                .Columns.Append(ColumnProp(cat, "CO_yakuzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)     '薬剤の点数
                .Columns.Append(ColumnProp(cat, "CO_tyouzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)     '調剤行為点数
                ' CO_bas_add and CO_add are the two 150-character text columns of this table.
                .Columns.Append(ColumnProp(cat, "CO_bas_add", "adVarWChar", 150, False, True, False, False, True), DataTypeEnum.adVarWChar)   '基本診療料・診療行为のシール貼付欄
                .Columns.Append(ColumnProp(cat, "CO_add", "adVarWChar", 150, False, True, False, False, True), DataTypeEnum.adVarWChar)       '薬剤・調剤のシール貼付欄
                .Columns.Append(ColumnProp(cat, "CO_point", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)        '薬剤・調剤。食事・訪問の点数合計
                .Columns.Append(ColumnProp(cat, "CO_hutan_wari", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)   '自己負担比
                .Columns.Append(ColumnProp(cat, "CO_except", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)       '一部負担金減額多数該当
                .Columns.Append(ColumnProp(cat, "CO_bear", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)         '保険医療負担額
                .Columns.Append(ColumnProp(cat, "CO_lo_bear", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '国保公等の負担額
                .Columns.Append(ColumnProp(cat, "CO_kind", "adVarWChar", 5, False, True, False, False, True), DataTypeEnum.adVarWChar)         '病名コード
                .Columns.Append(ColumnProp(cat, "CO_memo", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)        'メモ
                .Columns.Append(ColumnProp(cat, "CO_gengaku", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)       '減額
                .Columns.Append(ColumnProp(cat, "CO_tekiyou", "adVarWChar", 50, False, True, False, False, True), DataTypeEnum.adVarWChar)      '摘要欄
                .Columns.Append(ColumnProp(cat, "CO_reserve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)     '予備
                ' This column's own comment marks 0 as the value for a receipt that has not been
                ' issued yet. Because no relation to recepts is declared, a placeholder like that
                ' is accepted, and so is any value missing from recepts.
                .Columns.Append(ColumnProp(cat, "RE_ID", "adVarWChar", 13, False, True, False, False, True), DataTypeEnum.adVarWChar)          'レセプト通しID(0=未発行）
                .Columns.Append(ColumnProp(cat, "CO_data", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)        'データベース保管関連
                '主キーと索引の設定
                .Keys.Append(KeyProp("CO_ID"), KeyTypeEnum.adKeyPrimary)
                ' Three link columns get indexes with False as the IndexProp flag. Only
                ' IC_custTelID and HO_telID, not RE_ID, are also backed by relation keys.
                .Indexes.Append(IndexProp("IC_custTelID", False))
                .Indexes.Append(IndexProp("HO_telID", False))
                .Indexes.Append(IndexProp("RE_ID", False))

                ' insulieres_consid and hospi_consid both pass True, False. They depend on
                ' insu_custs and hospitals having already been appended to the catalog.
                .Keys.Append(RelatProp("insulieres_consid", "insu_custs", "adKeyForeign", True, False, "IC_custTelID", "IC_custTelID"), KeyTypeEnum.adKeyPrimary)
                .Keys.Append(RelatProp("hospi_consid", "hospitals", "adKeyForeign", True, False, "HO_telID", "HO_telID"), KeyTypeEnum.adKeyPrimary)

            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If


            ' cons_regis holds the per-visit detail rows under an integer CR_ID. It refers to
            ' considerations by CO_ID and to DHDs by CR_dhdID. drug_regis and comments refer to it
            ' in turn, so it sits between those tables in the creation order.
            strTable1 = "cons_regis"

            '診療薬剤関連テーブル
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "CR_ID", "adInteger", 0, False, False, False, True, True), DataTypeEnum.adVarWChar)           '診療録通し番号
                .Columns.Append(ColumnProp(cat, "CO_ID", "adVarWChar", 18, False, False, False, False, False), DataTypeEnum.adVarWChar)       '診療年月日＋
                .Columns.Append(ColumnProp(cat, "CR_CD_index", "adVarWChar", 3, False, False, False, False, False), DataTypeEnum.adVarWChar)  'CR/DR属性
                .Columns.Append(ColumnProp(cat, "CR_C_index", "adVarWChar", 3, False, False, False, False, False), DataTypeEnum.adVarWChar)   '診療・調剤の属性
                ' CR_dhdID is an integer so that it matches DHD_ID for the dhd_codrug relation
                ' below.
                .Columns.Append(ColumnProp(cat, "CR_dhdID", "adInteger", 0, False, False, False, False, False), DataTypeEnum.adVarWChar)      'DHD通しID
                .Columns.Append(ColumnProp(cat, "CR_presdate", "adVarWChar", 10, False, False, False, False, False), DataTypeEnum.adVarWChar) '処方年月日
                .Columns.Append(ColumnProp(cat, "CR_consdate", "adVarWChar", 10, False, False, False, False, False), DataTypeEnum.adVarWChar) '診療年月日
                .Columns.Append(ColumnProp(cat, "CR_duringday", "adInteger", 0, False, False, False, False, False), DataTypeEnum.adVarWChar)  '投与日数（回数）
                .Columns.Append(ColumnProp(cat, "CR_kata", "adVarWChar", 10, False, False, False, False, False), DataTypeEnum.adVarWChar)     '剤型の記載
                .Columns.Append(ColumnProp(cat, "CR_nomikata", "adVarWChar", 80, False, False, False, False, False), DataTypeEnum.adVarWChar) '飲み方の記載
                ' CR_kaisuu is one of only three adSingle columns in the database; the other two
                ' are DR_yakka and DR_kosuu in drug_regis.
                .Columns.Append(ColumnProp(cat, "CR_kaisuu", "adSingle", 0, False, False, False, False, False), DataTypeEnum.adVarWChar)      '薬剤単位_一日回数
                .Columns.Append(ColumnProp(cat, "CR_C_kubun", "adVarWChar", 4, False, True, False, False, True), DataTypeEnum.adVarWChar)           '診療区分
                .Columns.Append(ColumnProp(cat, "CR_C_charge", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '診察料
                .Columns.Append(ColumnProp(cat, "CR_D_charge", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)       '調剤料
                .Columns.Append(ColumnProp(cat, "CR_add", "adVarWChar", 150, False, True, False, False, True), DataTypeEnum.adVarWChar)      '摘要欄
                .Columns.Append(ColumnProp(cat, "CR_kouhi1", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)      '公費 1
                .Columns.Append(ColumnProp(cat, "CR_kouhi2", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)      '公費 2
                .Columns.Append(ColumnProp(cat, "CR_kouhi3", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)      '公費 3
                .Columns.Append(ColumnProp(cat, "CR_kouhi4", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)      '公費 4
                .Columns.Append(ColumnProp(cat, "CR_hoken", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)       '保険
                .Columns.Append(ColumnProp(cat, "CR_bunkatu", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)     '分割
                .Columns.Append(ColumnProp(cat, "CR_reserve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)     '予備

                '主キーと索引の設定
                .Keys.Append(KeyProp("CR_ID"), KeyTypeEnum.adKeyPrimary)
                ' The CO_ID and CR_dhdID indexes, both with the False flag, cover the two columns
                ' used by the relation keys declared next.
                .Indexes.Append(IndexProp("CO_ID", False))
                .Indexes.Append(IndexProp("CR_dhdID", False))

                ' The local and referenced column names match for consid_coregi. For dhd_codrug
                ' they differ: CR_dhdID here points to DHD_ID in DHDs.
                .Keys.Append(RelatProp("consid_coregi", "considerations", "adKeyForeign", True, False, "CO_ID", "CO_ID"), KeyTypeEnum.adKeyPrimary)
                .Keys.Append(RelatProp("dhd_codrug", "DHDs", "adKeyForeign", True, False, "CR_dhdID", "DHD_ID"), KeyTypeEnum.adKeyPrimary)
            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If

            ' drug_regis holds the drug line items for each cons_regis row, keyed by its own
            ' integer DR_ID and linked through CR_ID.
            strTable1 = "drug_regis"


            '診療・調剤薬剤登録テーブル
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "DR_ID", "adInteger", 0, False, False, False, True, True), DataTypeEnum.adVarWChar)          '診療・調剤薬剤連番
                .Columns.Append(ColumnProp(cat, "CR_ID", "adInteger", 0, False, False, False, False, False), DataTypeEnum.adVarWChar)        '診療録通し番号
                .Columns.Append(ColumnProp(cat, "D_ID", "adVarWChar", 10, False, False, False, False, False), DataTypeEnum.adVarWChar)       '診療・調剤明細通し番号
                ' DR_yakka and DR_kosuu are adSingle rather than integer, unlike the point columns
                ' in the billing tables.
                .Columns.Append(ColumnProp(cat, "DR_yakka", "adSingle", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)   '単価
                .Columns.Append(ColumnProp(cat, "DR_kosuu", "adSingle", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '数量
                ' DR_futan holds a single character, the smallest size given to any text column in
                ' this database.
                .Columns.Append(ColumnProp(cat, "DR_futan", "adVarWChar", 1, False, True, False, False, True), DataTypeEnum.adVarWChar)   '負担の種別
                .Columns.Append(ColumnProp(cat, "DR_data", "adVarWChar", 3, False, True, False, False, True), DataTypeEnum.adVarWChar)    'データベース保管関連
                .Columns.Append(ColumnProp(cat, "DR_asa", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)        '朝
                .Columns.Append(ColumnProp(cat, "DR_syohou", "adVarWChar", 12, False, True, False, False, True), DataTypeEnum.adVarWChar)    '処方箋備考

                '主キーと索引の設定
                .Keys.Append(KeyProp("DR_ID"), KeyTypeEnum.adKeyPrimary)
                .Indexes.Append(IndexProp("CR_ID", False))

                ' coregi_drregi passes True, True, the same pair used by coregi_comment and by the
                ' first two DHDs relations.
                .Keys.Append(RelatProp("coregi_drregi", "cons_regis", "adKeyForeign", True, True, "CR_ID", "CR_ID"), KeyTypeEnum.adKeyPrimary)

            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If
            ' comments stores remark lines per cons_regis row. It has an integer CM_ID key and a
            ' CR_ID link that mirrors drug_regis.
            strTable1 = "comments"


            '診療摘要欄コメント(紹介状）テーブル
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "CM_ID", "adInteger", 0, False, False, False, True, True), DataTypeEnum.adVarWChar)          ' コメント通し番号
                .Columns.Append(ColumnProp(cat, "CR_ID", "adInteger", 0, False, False, False, False, False), DataTypeEnum.adVarWChar)        ' 診療録通し番号
                .Columns.Append(ColumnProp(cat, "CM_code", "adVarWChar", 10, False, False, False, False, True), DataTypeEnum.adVarWChar)         ' コメントコード
                ' CM_comment is limited to 76 characters, a length used by no other column.
                .Columns.Append(ColumnProp(cat, "CM_comment", "adVarWChar", 76, False, True, False, False, True), DataTypeEnum.adVarWChar)            ' コメント

                '主キーと索引の設定
                .Keys.Append(KeyProp("CM_ID"), KeyTypeEnum.adKeyPrimary)
                .Indexes.Append(IndexProp("CR_ID", False))
                .Keys.Append(RelatProp("coregi_comment", "cons_regis", "adKeyForeign", True, True, "CR_ID", "CR_ID"), KeyTypeEnum.adKeyPrimary)

            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If
            ' insurances is keyed on the integer IN_ID and declares no relations of its own.
            ' genmens refers to it through IN_ID, and hokens through IH_ID, so it must come before
            ' both.
            strTable1 = "insurances"


            '保険者台帳テーブル
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "IN_ID", "adInteger", 0, False, False, False, True, True), DataTypeEnum.adVarWChar)             '保険者ID
                ' IN_insurance is the only column of this table, apart from the key, that passes
                ' False as the sixth argument.
                .Columns.Append(ColumnProp(cat, "IN_insurance", "adVarWChar", 10, False, False, False, False, False), DataTypeEnum.adVarWChar)  '保険者名
                .Columns.Append(ColumnProp(cat, "IN_kigou", "adVarWChar", 30, False, True, False, False, True), DataTypeEnum.adVarWChar)      '記号
                .Columns.Append(ColumnProp(cat, "IN_bangou", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)     '番号
                .Columns.Append(ColumnProp(cat, "IN_rate", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)         '自己負担割合
                .Columns.Append(ColumnProp(cat, "IN_syokumu", "adVarWChar", 2, False, True, False, False, True), DataTypeEnum.adVarWChar)     '職務上の事由
                .Columns.Append(ColumnProp(cat, "IN_koufu_date", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)     '交付年月日
                .Columns.Append(ColumnProp(cat, "IN_yuukou_date", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)     '有効年月日
                .Columns.Append(ColumnProp(cat, "IN_recerve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)     '予備

                '主キーと索引の設定
                .Keys.Append(KeyProp("IN_ID"), KeyTypeEnum.adKeyPrimary)
            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If


            ' genmens records reduction entries against an insurer and links to insurances by the
            ' integer IN_ID.
            strTable1 = "genmens"


            '減免連絡表（減免～主保険）
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "GE_ID", "adInteger", 0, False, False, False, True, True), DataTypeEnum.adVarWChar)            '減免連絡表コード
                .Columns.Append(ColumnProp(cat, "IN_ID", "adInteger", 0, False, False, False, False, False), DataTypeEnum.adVarWChar)          '保険者ID
                .Columns.Append(ColumnProp(cat, "GE_bangou", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)     '番号
                .Columns.Append(ColumnProp(cat, "GE_kubun", "adVarWChar", 2, False, False, False, False, True), DataTypeEnum.adVarWChar)      '区分
                .Columns.Append(ColumnProp(cat, "GE_wariai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)       '自己負担割合
                .Columns.Append(ColumnProp(cat, "GE_kingaku", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)       '減免金額
                .Columns.Append(ColumnProp(cat, "GE_recerve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)     '予備

                '主キーと索引の設定
                .Keys.Append(KeyProp("GE_ID"), KeyTypeEnum.adKeyPrimary)
                ' This IN_ID index passes True as the IndexProp flag, unlike the False used for
                ' most foreign-key columns elsewhere.
                .Indexes.Append(IndexProp("IN_ID", True))

                ' insu_genmen passes False, False. hokens and the four kouhi tables use the same
                ' pair for their relations.
                .Keys.Append(RelatProp("insu_genmen", "insurances", "adKeyForeign", False, False, "IN_ID", "IN_ID"), KeyTypeEnum.adKeyPrimary)
            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If


            ' hokens stores the insurance share of a visit's points. Its point columns (basis,
            ' yakuzai, tyouzai, co_add, dr_add, point, hutan_wari) are also found in kouhi1s to
            ' kouhi4s, under other prefixes.
            strTable1 = "hokens"

            '保険テーブル
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "HK_ID", "adInteger", 0, False, False, False, True, True), DataTypeEnum.adVarWChar)              '保険通し番号
                .Columns.Append(ColumnProp(cat, "CO_ID", "adVarWChar", 18, False, False, False, False, False), DataTypeEnum.adVarWChar)         '診療年月日+
                ' IH_ID carries an insurances.IN_ID value under a different name. The ins_hoken
                ' relation below is where that mapping is stated.
                .Columns.Append(ColumnProp(cat, "IH_ID", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)         '紹介・保険ID
                .Columns.Append(ColumnProp(cat, "HK_basis", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '基本点数
                .Columns.Append(ColumnProp(cat, "HK_yakuzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '薬剤点数
                .Columns.Append(ColumnProp(cat, "HK_tyouzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '調剤點数
                .Columns.Append(ColumnProp(cat, "HK_co_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)     '診療行為
                .Columns.Append(ColumnProp(cat, "HK_dr_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '薬剤・調剤
                .Columns.Append(ColumnProp(cat, "HK_point", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)       '保険点数計
                .Columns.Append(ColumnProp(cat, "HK_hutan_wari", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)  '負担割合
                .Columns.Append(ColumnProp(cat, "HK_memo", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)       'メモ
                .Columns.Append(ColumnProp(cat, "HK_reserve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)    '予備

                '主キーと索引の設定
                .Keys.Append(KeyProp("HK_ID"), KeyTypeEnum.adKeyPrimary)
                ' CO_ID is indexed with True here, the same flag the four kouhi tables use for
                ' their CO_ID. IH_ID gets False.
                .Indexes.Append(IndexProp("CO_ID", True))
                .Indexes.Append(IndexProp("IH_ID", False))

                ' Both relations point at tables already appended, considerations and insurances.
                ' Each passes False, False.
                .Keys.Append(RelatProp("consid_hoken", "considerations", "adKeyForeign", False, False, "CO_ID", "CO_ID"), KeyTypeEnum.adKeyPrimary)
                .Keys.Append(RelatProp("ins_hoken", "insurances", "adKeyForeign", False, False, "IH_ID", "IN_ID"), KeyTypeEnum.adKeyPrimary)

            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If


            ' publics is keyed on the integer PU_ID and declares no relations. kouhi1s to kouhi4s
            ' each refer to it by PU_ID, so it is appended before them.
            strTable1 = "publics"


            '公費台帳
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "PU_ID", "adInteger", 0, False, False, False, True, True), DataTypeEnum.adVarWChar)             '公費ID
                .Columns.Append(ColumnProp(cat, "PU_No", "adVarWChar", 10, False, False, False, False, False), DataTypeEnum.adVarWChar)         '公費名
                .Columns.Append(ColumnProp(cat, "PU_bangou", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)         '記号・番号
                .Columns.Append(ColumnProp(cat, "PU_rate", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)         '自己負担割合
                .Columns.Append(ColumnProp(cat, "PU_nini", "adVarWChar", 2, False, True, False, False, True), DataTypeEnum.adVarWChar)                '負担額
                .Columns.Append(ColumnProp(cat, "PU_itibu", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)        '一部負担免除
                .Columns.Append(ColumnProp(cat, "PU_recerve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)     '予備

                '主キーと索引の設定
                .Keys.Append(KeyProp("PU_ID"), KeyTypeEnum.adKeyPrimary)
            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If


            ' kouhi1s, kouhi2s, kouhi3s and kouhi4s share one layout and differ only in the K1 to
            ' K4 prefix and the relation names. A change to one of them usually has to be repeated
            ' in the other three.
            strTable1 = "kouhi1s"

            '公費台帳
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "K1_ID", "adInteger", 0, False, False, False, True, True), DataTypeEnum.adVarWChar)             '公費ID
                .Columns.Append(ColumnProp(cat, "CO_ID", "adVarWChar", 18, False, False, False, False, False), DataTypeEnum.adVarWChar)        '診療年月日+
                .Columns.Append(ColumnProp(cat, "PU_ID", "adInteger", 0, False, False, False, False, False), DataTypeEnum.adVarWChar)          '公費ID
                .Columns.Append(ColumnProp(cat, "K1_basis", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '基本点数
                .Columns.Append(ColumnProp(cat, "K1_yakuzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '薬剤点数
                .Columns.Append(ColumnProp(cat, "K1_tyouzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '調剤點数
                .Columns.Append(ColumnProp(cat, "K1_co_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)     '診療行為
                .Columns.Append(ColumnProp(cat, "K1_dr_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '薬剤・調剤
                .Columns.Append(ColumnProp(cat, "K1_point", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)       '保険点数計
                .Columns.Append(ColumnProp(cat, "K1_hutan_wari", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)  '負担割合
                .Columns.Append(ColumnProp(cat, "K1_memo", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)       'メモ
                .Columns.Append(ColumnProp(cat, "K1_reserve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)    '予備

                '主キーと索引の設定
                .Keys.Append(KeyProp("K1_ID"), KeyTypeEnum.adKeyPrimary)
                .Indexes.Append(IndexProp("CO_ID", True))
                .Indexes.Append(IndexProp("PU_ID", False))
                ' consid_kouhi1 and pub_kouhi1 link the same-named CO_ID and PU_ID columns to
                ' considerations and publics, passing False, False.
                .Keys.Append(RelatProp("consid_kouhi1", "considerations", "adKeyForeign", False, False, "CO_ID", "CO_ID"), KeyTypeEnum.adKeyPrimary)
                .Keys.Append(RelatProp("pub_kouhi1", "publics", "adKeyForeign", False, False, "PU_ID", "PU_ID"), KeyTypeEnum.adKeyPrimary)

            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If


            ' The second of the four identical public-expense tables; only the K2 prefix and the
            ' relation names consid_kouhi2 and pub_kouhi2 differ from kouhi1s.
            strTable1 = "kouhi2s"

            '公費台帳
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "K2_ID", "adInteger", 0, False, False, False, True, True), DataTypeEnum.adVarWChar)             '公費ID
                .Columns.Append(ColumnProp(cat, "CO_ID", "adVarWChar", 18, False, False, False, False, False), DataTypeEnum.adVarWChar)        '診療年月日+
                .Columns.Append(ColumnProp(cat, "PU_ID", "adInteger", 0, False, False, False, False, False), DataTypeEnum.adVarWChar)          '公費ID
                .Columns.Append(ColumnProp(cat, "K2_basis", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '基本点数
                .Columns.Append(ColumnProp(cat, "K2_yakuzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '薬剤点数
                .Columns.Append(ColumnProp(cat, "K2_tyouzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '調剤點数
                .Columns.Append(ColumnProp(cat, "K2_co_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)     '診療行為
                .Columns.Append(ColumnProp(cat, "K2_dr_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '薬剤・調剤
                .Columns.Append(ColumnProp(cat, "K2_point", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)       '保険点数計
                .Columns.Append(ColumnProp(cat, "K2_hutan_wari", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)  '負担割合
                .Columns.Append(ColumnProp(cat, "K2_memo", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)       'メモ
                .Columns.Append(ColumnProp(cat, "K2_reserve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)    '予備

                '主キーと索引の設定
                .Keys.Append(KeyProp("K2_ID"), KeyTypeEnum.adKeyPrimary)
                .Indexes.Append(IndexProp("CO_ID", True))
                .Indexes.Append(IndexProp("PU_ID", False))

                .Keys.Append(RelatProp("consid_kouhi2", "considerations", "adKeyForeign", False, False, "CO_ID", "CO_ID"), KeyTypeEnum.adKeyPrimary)
                .Keys.Append(RelatProp("pub_kouhi2", "publics", "adKeyForeign", False, False, "PU_ID", "PU_ID"), KeyTypeEnum.adKeyPrimary)
            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If


            ' The third copy of the public-expense layout, with the K3 prefix and relations
            ' consid_kouhi3 and pub_kouhi3.
            strTable1 = "kouhi3s"

            '公費台帳
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "K3_ID", "adInteger", 0, False, False, False, True, True), DataTypeEnum.adVarWChar)             '公費ID
                .Columns.Append(ColumnProp(cat, "CO_ID", "adVarWChar", 18, False, False, False, False, False), DataTypeEnum.adVarWChar)        '診療年月日+
                .Columns.Append(ColumnProp(cat, "PU_ID", "adInteger", 0, False, False, False, False, False), DataTypeEnum.adVarWChar)          '公費ID
                .Columns.Append(ColumnProp(cat, "K3_basis", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '基本点数
                .Columns.Append(ColumnProp(cat, "K3_yakuzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '薬剤点数
                .Columns.Append(ColumnProp(cat, "K3_tyouzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '調剤點数
                .Columns.Append(ColumnProp(cat, "K3_co_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)     '診療行為
                .Columns.Append(ColumnProp(cat, "K3_dr_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '薬剤・調剤
                .Columns.Append(ColumnProp(cat, "K3_point", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)       '保険点数計
                .Columns.Append(ColumnProp(cat, "K3_hutan_wari", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)  '負担割合
                .Columns.Append(ColumnProp(cat, "K3_memo", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)       'メモ
                .Columns.Append(ColumnProp(cat, "K3_reserve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)    '予備

                '主キーと索引の設定
                .Keys.Append(KeyProp("K3_ID"), KeyTypeEnum.adKeyPrimary)
                .Indexes.Append(IndexProp("CO_ID", True))
                .Indexes.Append(IndexProp("PU_ID", False))
                .Keys.Append(RelatProp("consid_kouhi3", "considerations", "adKeyForeign", False, False, "CO_ID", "CO_ID"), KeyTypeEnum.adKeyPrimary)
                .Keys.Append(RelatProp("pub_kouhi3", "publics", "adKeyForeign", False, False, "PU_ID", "PU_ID"), KeyTypeEnum.adKeyPrimary)
            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If


            ' The fourth copy of the public-expense layout, with the K4 prefix and relations
            ' consid_kouhi4 and pub_kouhi4.
            strTable1 = "kouhi4s"

            '公費台帳
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "K4_ID", "adInteger", 0, False, False, False, True, True), DataTypeEnum.adVarWChar)             '公費ID
                .Columns.Append(ColumnProp(cat, "CO_ID", "adVarWChar", 18, False, False, False, False, False), DataTypeEnum.adVarWChar)        '診療年月日+
                .Columns.Append(ColumnProp(cat, "PU_ID", "adInteger", 0, False, False, False, False, False), DataTypeEnum.adVarWChar)          '公費ID
                .Columns.Append(ColumnProp(cat, "K4_basis", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '基本点数
                .Columns.Append(ColumnProp(cat, "K4_yakuzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '薬剤点数
                .Columns.Append(ColumnProp(cat, "K4_tyouzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '調剤點数
                .Columns.Append(ColumnProp(cat, "K4_co_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)     '診療行為
                .Columns.Append(ColumnProp(cat, "K4_dr_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '薬剤・調剤
                .Columns.Append(ColumnProp(cat, "K4_point", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)       '保険点数計
                .Columns.Append(ColumnProp(cat, "K4_hutan_wari", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)  '負担割合
                .Columns.Append(ColumnProp(cat, "K4_memo", "adVarWChar", 10, False, True, False, False, True), DataTypeEnum.adVarWChar)       'メモ
                .Columns.Append(ColumnProp(cat, "K4_reserve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)    '予備

                '主キーと索引の設定
                .Keys.Append(KeyProp("K4_ID"), KeyTypeEnum.adKeyPrimary)
                .Indexes.Append(IndexProp("CO_ID", True))
                .Indexes.Append(IndexProp("PU_ID", False))
                .Keys.Append(RelatProp("consid_kouhi4", "considerations", "adKeyForeign", False, False, "CO_ID", "CO_ID"), KeyTypeEnum.adKeyPrimary)
                .Keys.Append(RelatProp("pub_kouhi4", "publics", "adKeyForeign", False, False, "PU_ID", "PU_ID"), KeyTypeEnum.adKeyPrimary)
            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If


            ' lo_publics is keyed on the integer LO_ID and declares no relations. insu_custs has
            ' an integer LO_ID of the same name, but that column is not tied to this table by any
            ' key.
            strTable1 = "lo_publics"


            '国保公費台帳
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "LO_ID", "adInteger", 0, False, False, False, True, True), DataTypeEnum.adVarWChar)             '国保公費ID
                ' LO_kigou is the only column here, apart from the key, that passes False as the
                ' sixth argument. It has the same 20-character length as the number columns after
                ' it.
                .Columns.Append(ColumnProp(cat, "LO_kigou", "adVarWChar", 20, False, False, False, False, False), DataTypeEnum.adVarWChar)      '機号
                .Columns.Append(ColumnProp(cat, "LO_No", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)         '番号
                .Columns.Append(ColumnProp(cat, "LO_bangou", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)         '記号・番号
                .Columns.Append(ColumnProp(cat, "LO_wari", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)       '本人負担割合
                .Columns.Append(ColumnProp(cat, "LO_gendo", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)     '減免・無費用額
                .Columns.Append(ColumnProp(cat, "LO_mozi", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)     '申請文字
                .Columns.Append(ColumnProp(cat, "LO_recerve", "adVarWChar", 20, False, True, False, False, True), DataTypeEnum.adVarWChar)     '予備

                '主キーと索引の設定
                .Keys.Append(KeyProp("LO_ID"), KeyTypeEnum.adKeyPrimary)
            End With
            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If


            ' dispensings is the last table created. It depends on considerations through CO_ID
            ' and carries a DHDs ID in DI_dhdID without a relation key.
            strTable1 = "dispensings"

            '調剤データ
            tbl = New ADOX.Table

            With tbl
                .Name = strTable1
                '項目名とデータ型の設定
                .Columns.Append(ColumnProp(cat, "DI_ID", "adInteger", 0, False, False, False, True, True), DataTypeEnum.adVarWChar)                '調剤データID
                ' This CO_ID is the only CO_ID column in the database that passes True as the
                ' sixth argument; all the others pass False.
                .Columns.Append(ColumnProp(cat, "CO_ID", "adVarWChar", 18, False, True, False, False, False), DataTypeEnum.adVarWChar)            '診療年月日＋
                ' DI_dhdID is an integer that matches DHD_ID in type. No RelatProp call covers it,
                ' so its values are not checked against DHDs.
                .Columns.Append(ColumnProp(cat, "DI_dhdID", "adInteger", 0, False, False, False, False, False), DataTypeEnum.adVarWChar)          '開業医・部課・医療機関ID
                .Columns.Append(ColumnProp(cat, "DI_uke_kai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)         '受付回数
                .Columns.Append(ColumnProp(cat, "DI_sizi_kai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '指示回数
                .Columns.Append(ColumnProp(cat, "DI_cons_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)    '診療行為点数（老健）
                .Columns.Append(ColumnProp(cat, "DI_dr_add", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)      '薬剤・調剤点数（老健）
                .Columns.Append(ColumnProp(cat, "DI_yakuzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)     '薬剤点数
                .Columns.Append(ColumnProp(cat, "DI_tyouzai", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)     '調剤点数
                .Columns.Append(ColumnProp(cat, "DI_point", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)        '保健点数
                ' The taisyou/go column pairs run in order: insurance first, then public expense 1
                ' to 4. The numbering follows the same order as kouhi1s to kouhi4s.
                .Columns.Append(ColumnProp(cat, "DI_ho_taisyou", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)   '保険負担対象額
                .Columns.Append(ColumnProp(cat, "DI_ho_go", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)        '保険負担合意
                .Columns.Append(ColumnProp(cat, "DI_ko1_taisyou", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)   '公費負担1対象額
                .Columns.Append(ColumnProp(cat, "DI_ko1_go", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)        '公費負担1合意
                .Columns.Append(ColumnProp(cat, "DI_ko2_taisyou", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)   '公費負担2対象額
                .Columns.Append(ColumnProp(cat, "DI_ko2_go", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)        '公費負担2合意
                .Columns.Append(ColumnProp(cat, "DI_ko3_taisyou", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)   '公費負担3対象額
                .Columns.Append(ColumnProp(cat, "DI_ko3_go", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)        '公費負担3合意
                .Columns.Append(ColumnProp(cat, "DI_ko4_taisyou", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)   '公費負担4対象額
                .Columns.Append(ColumnProp(cat, "DI_ko4_go", "adInteger", 0, False, False, False, False, True), DataTypeEnum.adVarWChar)        '公費負担4合意
                '主キーと索引の設定
                .Keys.Append(KeyProp("DI_ID"), KeyTypeEnum.adKeyPrimary)

                '参照整合性のためのキー設定
                .Keys.Append(RelatProp("consid_dispe", "considerations", "adKeyForeign", True, True, "CO_ID", "CO_ID"), KeyTypeEnum.adKeyPrimary)
            End With


            '追加後の後始末
            cat.Tables.Append(tbl)
            If Not tbl Is Nothing Then
                tbl = Nothing
            End If


            ' This message is reached only after every table above has been appended without an
            ' exception.
            MsgBox("調剤データーベースを作成しました。")


        Catch ex As Exception 'エラー処理
            ' Any exception reaches this handler, whether it comes from Create, from ColumnProp,
            ' KeyProp, IndexProp or RelatProp, or from an Append. The text shown comes from
            ' ex.Message. Nothing here removes the file or tables already appended, so a failure
            ' partway through can leave a partly built database behind.
            MsgBox("調剤データーベースの作成に失敗しました。" & vbCrLf & ex.Message)
        Finally
            ' Runs after either message box. The Nothing check covers the case where no connection
            ' was set on the catalog.
            If cat.ActiveConnection IsNot Nothing Then
                ' ActiveConnection is exposed as an Object by the ADOX catalog, so Close is called
                ' late-bound through CallByName, not through a typed connection.
                CallByName(cat.ActiveConnection, "Close", CallType.Method)
            End If
        End Try


    End Sub

End Module
