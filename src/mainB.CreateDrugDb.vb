' Builds a new, empty Access drug database at the path held in IniB.SdrugDB_Sien, using ADOX
' through the Jet or ACE OLE DB provider that IniB.I_db_connect selects. MAKE_DRUGDATA creates the
' file and then defines five tables in a fixed order. The order is drug data, generic drugs, an
' auto-numbered link table keyed to both, warnings, and warning ingredients keyed to warnings.
' Each table is appended only after the tables its foreign keys name, because a key can only point
' at a table that already exists in the catalog. The result, or the exception text, is shown in a
' message box, and the catalog's connection is closed whether or not creation succeeded.
Partial Module mainB
    'データーベース作成
    Public Sub MAKE_DRUGDATA()
        Dim i As Integer
        Dim cat As New ADOX.Catalog
        Dim tbl As ADOX.Table
        Dim idx As ADOX.Index
        Dim key As ADOX.Key
        Dim Column1 As ADOX.Column
        Dim tableName As String
        Dim connectString As String = ""

        ' Setting 1 picks the Jet 4.0 provider and setting 2 picks ACE 12.0. Both ask for Engine
        ' Type 5, the Jet 4.0 file format. Any other value leaves the string empty, so cat.Create
        ' throws and the Catch block shows the error.
        If IniB.I_db_connect = 1 Then
            connectString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IniB.SdrugDB_Sien & ";Jet OLEDB:Engine Type=5;"
        ElseIf IniB.I_db_connect = 2 Then
            connectString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & IniB.SdrugDB_Sien & ";Jet OLEDB:Engine Type=5;"
        End If

        Try
            ' Create writes a new database file and opens the connection that the Finally block
            ' closes. It fails if a file already exists at that path, and in that case no tables
            ' are built.
            cat.Create(connectString)

            'DrugDatasテーブルの作成
            tableName = "DrugDatas"
            ' Columns below are appended in this exact order, because the nullable loops further
            ' down address them by position rather than by name.
            tbl = New ADOX.Table
            tbl.Name = tableName

            With tbl
                .Columns.Append("D_ID", ADOX.DataTypeEnum.adVarWChar, 9)
                .Columns.Append("D_kounou", ADOX.DataTypeEnum.adInteger)
                .Columns.Append("D_name", ADOX.DataTypeEnum.adVarWChar, 64)
                .Columns.Append("D_kana", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("D_tani", ADOX.DataTypeEnum.adVarWChar, 3)
                .Columns.Append("D_yakka", ADOX.DataTypeEnum.adSingle)
                .Columns.Append("D_tyusya", ADOX.DataTypeEnum.adVarWChar, 5)
                .Columns.Append("D_syouhinCode", ADOX.DataTypeEnum.adVarWChar, 9)
                .Columns.Append("D_oldYakka", ADOX.DataTypeEnum.adSingle)
                .Columns.Append("D_company", ADOX.DataTypeEnum.adVarWChar, 50)
                .Columns.Append("I_name", ADOX.DataTypeEnum.adVarWChar, 50)
                .Columns.Append("D_henkouDate", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("D_haisiDate", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("D_kizyunCode", ADOX.DataTypeEnum.adVarWChar, 12)
                .Columns.Append("D_data", ADOX.DataTypeEnum.adVarWChar, 14)
                .Columns.Append("D_kouhyouNo", ADOX.DataTypeEnum.adVarWChar, 9)
                .Columns.Append("D_keikaDate", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("D_picture", ADOX.DataTypeEnum.adVarWChar, 12)
                .Columns.Append("D_youhou", ADOX.DataTypeEnum.adVarWChar, 12)
                .Columns.Append("I_cust_sayou", ADOX.DataTypeEnum.adVarWChar, 240)
                .Columns.Append("I_cust_tyuui", ADOX.DataTypeEnum.adVarWChar, 240)
                .Columns.Append("I_cust_sougo", ADOX.DataTypeEnum.adVarWChar, 240)
                .Columns.Append("D_color", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("D_flug", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("D_kikaku_tani", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("D_kihon_name", ADOX.DataTypeEnum.adVarWChar, 200)
                .Columns.Append("D_rese_code", ADOX.DataTypeEnum.adVarWChar, 9)
                .Columns.Append("D_division", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("D_touyo_suu", ADOX.DataTypeEnum.adInteger)
                .Columns.Append("D_taiRevise", ADOX.DataTypeEnum.adInteger)
                .Columns.Append("D_saiyou", ADOX.DataTypeEnum.adInteger)
                .Columns.Append("DataFlug", ADOX.DataTypeEnum.adInteger)
                .Columns.Append("D_engl_name", ADOX.DataTypeEnum.adVarWChar, 80)
                .Columns.Append("I_engl_name", ADOX.DataTypeEnum.adVarWChar, 80)
                .Columns.Append("I_engl_sayou", ADOX.DataTypeEnum.adLongVarWChar)
                .Columns.Append("I_engl_tyuui", ADOX.DataTypeEnum.adLongVarWChar)
                .Columns.Append("I_engl_sougo", ADOX.DataTypeEnum.adLongVarWChar)
                .Columns.Append("D_engl_color", ADOX.DataTypeEnum.adVarWChar, 50)
                .Columns.Append("D_engl_tani", ADOX.DataTypeEnum.adVarWChar, 40)
                .Columns.Append("D_yobi", ADOX.DataTypeEnum.adVarWChar, 20)
                ' D_text1-5 and D_double1-5 are written by the INSERTs of the import, the drug form and
                ' the v11 copy; the update's INSERT leaves them out, so they are nullable.
                For i = 1 To 5
                    .Columns.Append("D_text" & i, ADOX.DataTypeEnum.adVarWChar, 50)
                Next
                For i = 1 To 5
                    .Columns.Append("D_double" & i, ADOX.DataTypeEnum.adDouble)
                Next

                ' Positions count from zero in append order. So 3 is D_kana, 6–13 run from
                ' D_tyusya to D_kizyunCode, 15–27 from D_kouhyouNo to D_division, and 32–49 from
                ' D_engl_name to D_double5. The skipped columns stay required: D_ID, D_kounou,
                ' D_name, D_tani, D_yakka, D_data, D_touyo_suu, D_taiRevise, D_saiyou and
                ' DataFlug. Inserting a column earlier in the list shifts every range after it.
                .Columns(3).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                For i = 6 To 7
                    .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Next
                For i = 8 To 13
                    .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Next
                For i = 15 To 27
                    .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Next
                For i = 32 To 49
                    .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Next

                ' The primary key makes D_ID unique and required, and it is the column that the
                ' SKs foreign key SK_Dr refers to.
                key = New ADOX.Key
                key.Name = "D_ID"
                key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                key.Columns.Append("D_ID")
                tbl.Keys.Append(key)
                key = Nothing
                ' This unique index on D_name, which rejects nulls, means a second drug with an
                ' identical name cannot be inserted. The insert fails instead of creating a
                ' duplicate.
                idx = New ADOX.Index
                idx.Name = "D_name"
                idx.Columns.Append("D_name")
                idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                idx.Unique = True
                tbl.Indexes.Append(idx)
                idx = Nothing

            End With
            ' Appending writes the table into the file. DrugDatas has to exist before SKs is
            ' appended, because SKs declares a key on it.
            cat.Tables.Append(tbl)
            tbl = Nothing

            'DrugGeneralsテーブルの作成
            tableName = "DrugGenerals"
            tbl = New ADOX.Table
            tbl.Name = tableName

            With tbl

                .Columns.Append("G_ID", ADOX.DataTypeEnum.adVarWChar, 12)
                .Columns.Append("G_name", ADOX.DataTypeEnum.adVarWChar, 100)
                .Columns.Append("G_kana", ADOX.DataTypeEnum.adVarWChar, 60)
                .Columns.Append("G_ingredient", ADOX.DataTypeEnum.adVarWChar, 80)
                .Columns.Append("G_standard", ADOX.DataTypeEnum.adVarWChar, 30)
                .Columns.Append("G_Lowyakka", ADOX.DataTypeEnum.adSingle)
                .Columns.Append("G_divide", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("G_haisiDate", ADOX.DataTypeEnum.adVarWChar, 8)
                .Columns.Append("G_choiceDr", ADOX.DataTypeEnum.adVarWChar, 9)
                .Columns.Append("G_Flug", ADOX.DataTypeEnum.adInteger)
                .Columns.Append("G_yobi", ADOX.DataTypeEnum.adVarWChar, 20)

                ' Positions 2–4 are G_kana to G_standard, 6–8 are G_divide to G_choiceDr, and 10
                ' is G_yobi. That leaves G_ID, G_name, G_Lowyakka and G_Flug required.
                For i = 2 To 4
                    .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Next
                For i = 6 To 8
                    .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                Next

                ' G_yobi is the last of the eleven columns, at position 10.
                .Columns(10).Attributes = ADOX.ColumnAttributesEnum.adColNullable

                key = New ADOX.Key
                key.Name = "G_ID"
                key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                key.Columns.Append("G_ID")
                tbl.Keys.Append(key)
                key = Nothing
                ' As with D_name, two generic entries with the same G_name cannot coexist, and a
                ' null name is refused.
                idx = New ADOX.Index
                idx.Name = "G_name"
                idx.Columns.Append("G_name")
                idx.IndexNulls = ADOX.AllowNullsEnum.adIndexNullsDisallow
                idx.Unique = True
                tbl.Indexes.Append(idx)
                idx = Nothing

            End With
            ' DrugGenerals is appended here so that the SK_Ge key in the next table can refer to
            ' it.
            cat.Tables.Append(tbl)
            tbl = Nothing

            'SKsテーブルの作成
            tableName = "SKs"
            tbl = New ADOX.Table
            tbl.Name = tableName

            With tbl
                ' ParentCatalog is assigned before the AutoIncrement property is touched, because
                ' ADOX exposes provider-specific properties only once the column is tied to a
                ' catalog. The engine then numbers SK_ID itself, so inserts leave it out.
                Column1 = New ADOX.Column
                With Column1
                    .Name = "SK_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Column1, ADOX.DataTypeEnum.adInteger)
                Column1 = Nothing
                .Columns.Append("SK_sID", ADOX.DataTypeEnum.adVarWChar, 9)
                .Columns.Append("SK_kID", ADOX.DataTypeEnum.adVarWChar, 9)

                ' SK_kNo is built the same way as SK_ID, but its provider property is Allow Zero
                ' Length instead of AutoIncrement. It gets no adColNullable, so it stays required.
                Column1 = New ADOX.Column
                With Column1
                    .Name = "SK_kNo"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("Jet OLEDB:Allow Zero Length").Value = True
                End With
                .Columns.Append(Column1, ADOX.DataTypeEnum.adInteger)
                Column1 = Nothing

                key = New ADOX.Key
                key.Name = "SK_ID"
                key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                key.Columns.Append("SK_ID")
                tbl.Keys.Append(key)
                key = Nothing

                ' With cascading rules, deleting a DrugDatas row also deletes every SKs row whose
                ' SK_sID holds its D_ID. Changing a D_ID rewrites those SK_sID values instead of
                ' being refused.
                key = New ADOX.Key
                key.Name = "SK_Dr"
                key.Type = ADOX.KeyTypeEnum.adKeyForeign
                key.RelatedTable = "DrugDatas"
                key.UpdateRule = ADOX.RuleEnum.adRICascade
                key.DeleteRule = ADOX.RuleEnum.adRICascade
                key.Columns.Append("SK_sID")
                key.Columns("SK_sID").RelatedColumn = "D_ID"
                tbl.Keys.Append(key)
                key = Nothing

                ' Same cascade toward DrugGenerals: deleting or renaming a G_ID removes or
                ' rewrites the SKs rows whose SK_kID matches it.
                key = New ADOX.Key
                key.Name = "SK_Ge"
                key.Type = ADOX.KeyTypeEnum.adKeyForeign
                key.RelatedTable = "DrugGenerals"
                key.UpdateRule = ADOX.RuleEnum.adRICascade
                key.DeleteRule = ADOX.RuleEnum.adRICascade
                key.Columns.Append("SK_kID")
                key.Columns("SK_kID").RelatedColumn = "G_ID"
                tbl.Keys.Append(key)
                key = Nothing

            End With
            ' SKs is appended only after both of its parent tables exist in the catalog.
            cat.Tables.Append(tbl)
            tbl = Nothing

            'Warningsテーブルの作成
            tableName = "Warnings"
            tbl = New ADOX.Table
            tbl.Name = tableName

            With tbl
                ' W_ID is auto-numbered with the same ParentCatalog-then-property order as SK_ID,
                ' and WarnIngres.WI_wID refers to it.
                Column1 = New ADOX.Column
                With Column1
                    .Name = "W_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Column1, ADOX.DataTypeEnum.adInteger)
                Column1 = Nothing
                .Columns.Append("W_outline", ADOX.DataTypeEnum.adVarWChar, 200)
                .Columns.Append("W_contents", ADOX.DataTypeEnum.adLongVarWChar)
                .Columns.Append("W_yobi", ADOX.DataTypeEnum.adVarWChar, 20)
                ' Only W_yobi, at position 3, may be null. W_outline and the long-text W_contents
                ' must be supplied on insert.
                .Columns(3).Attributes = ADOX.ColumnAttributesEnum.adColNullable

                key = New ADOX.Key
                key.Name = "W_ID"
                key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                key.Columns.Append("W_ID")
                tbl.Keys.Append(key)
                key = Nothing

            End With
            cat.Tables.Append(tbl)
            tbl = Nothing

            'WarnIngresテーブルの作成
            tableName = "WarnIngres"
            tbl = New ADOX.Table
            tbl.Name = tableName

            With tbl
                ' WI_ID follows the same auto-number pattern, so inserts into WarnIngres supply
                ' only WI_wID and the text columns.
                Column1 = New ADOX.Column
                With Column1
                    .Name = "WI_ID"
                    .Type = ADOX.DataTypeEnum.adInteger
                    .ParentCatalog = cat
                    .Properties("AutoIncrement").Value = True
                End With
                .Columns.Append(Column1, ADOX.DataTypeEnum.adInteger)
                Column1 = Nothing
                .Columns.Append("WI_wID", ADOX.DataTypeEnum.adInteger)
                .Columns.Append("WI_ingredient", ADOX.DataTypeEnum.adVarWChar, 200)
                .Columns.Append("WI_zai", ADOX.DataTypeEnum.adVarWChar, 20)
                .Columns.Append("WI_yobi", ADOX.DataTypeEnum.adVarWChar, 20)
                ' WI_zai and WI_yobi are optional, while WI_wID and WI_ingredient are required.
                .Columns(3).Attributes = ADOX.ColumnAttributesEnum.adColNullable
                .Columns(4).Attributes = ADOX.ColumnAttributesEnum.adColNullable

                key = New ADOX.Key
                key.Name = "WI_ID"
                key.Type = ADOX.KeyTypeEnum.adKeyPrimary
                key.Columns.Append("WI_ID")
                tbl.Keys.Append(key)
                key = Nothing

                ' With cascading rules, deleting a Warnings row also removes its WarnIngres rows,
                ' and renumbering a W_ID follows through to WI_wID.
                key = New ADOX.Key
                key.Name = "Wa_In"
                key.Type = ADOX.KeyTypeEnum.adKeyForeign
                key.RelatedTable = "Warnings"
                key.UpdateRule = ADOX.RuleEnum.adRICascade
                key.DeleteRule = ADOX.RuleEnum.adRICascade
                key.Columns.Append("WI_wID")
                key.Columns("WI_wID").RelatedColumn = "W_ID"
                tbl.Keys.Append(key)
                key = Nothing

            End With
            ' WarnIngres comes last because its key needs Warnings to be in the catalog already.
            cat.Tables.Append(tbl)
            tbl = Nothing

            ' The success message is reached only after all five tables were appended. An
            ' exception at any step jumps to the Catch block, and the file keeps whichever tables
            ' were already appended.
            MsgBox("医薬品データーベースを作成しました。")
        Catch ex As System.Exception
            MsgBox(ex.Message)
        Finally
            ' This closes the connection that Create opened, so the new file is released. The
            ' check skips the close when Create failed and the catalog never connected.
            If cat.ActiveConnection IsNot Nothing Then cat.ActiveConnection.Close()
            cat = Nothing
        End Try
    End Sub
End Module
