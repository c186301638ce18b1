' Stand-in for ADOX (ADO Extensions for DDL), the COM library the program builds its Access
' databases with; there is no COM or Jet here. Catalog.Create makes an empty database file under
' the .mdb name it is given (SQLite data, opened by the OleDb stand-in in OleDb.vb), and
' Tables.Append creates a table there with its columns (text ones in OleDb.vb's collation JET),
' keys, indexes and foreign keys. Only the members the program calls are here. The collections are
' not named Tables/Columns/Keys/Indexes, because files that import ADOX also use
' System.Windows.Forms.Keys.
' ADODB is only imported by the program, so it holds one placeholder type.
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.ADOX
    Public Enum DataTypeEnum
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adVarWChar = 202
        adLongVarWChar = 203
    End Enum

    Public Enum KeyTypeEnum
        adKeyPrimary = 1
        adKeyForeign = 2
        adKeyUnique = 3
    End Enum

    Public Enum ColumnAttributesEnum
        adColFixed = 1
        adColNullable = 2
    End Enum

    Public Enum RuleEnum
        adRINone = 0
        adRICascade = 1
    End Enum

    Public Enum AllowNullsEnum
        adIndexNullsDisallow = 0
    End Enum

    Public Class Catalog
        Friend File As String
        Public ReadOnly Property Tables As New TableList(Me)
        ' Each call opens and closes its own connection, so none is held between calls.
        Public ReadOnly Property ActiveConnection As Object = Nothing

        ' Fails when the file already exists, or for a connection string OLE DB would refuse.
        Public Function Create(connectString As String) As Object
            Dim path = Global.System.Data.OleDb.JetSql.DataSource(connectString)
            If IO.File.Exists(path) Then Throw New InvalidOperationException("Database already exists.")
            SqliteConnection.CreateFile(path)
            File = path
            Return Nothing
        End Function
    End Class

    Public Class TableList
        Private ReadOnly catalog As Catalog

        Friend Sub New(catalog As Catalog)
            Me.catalog = catalog
        End Sub

        ' Creates the table in the catalog's file. Index names are prefixed with the table name,
        ' since SQLite scopes them per file and Jet per table.
        Public Sub Append(table As Table)
            If catalog.File Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            Dim defs As New List(Of String)
            Dim primary = table.Keys.Items.Find(Function(k) k.Type = KeyTypeEnum.adKeyPrimary)
            Dim autoKey As Boolean
            For Each c In table.Columns.Items
                Dim auto = CBool(If(c.Prop("AutoIncrement"), False))
                Dim nullable = CBool(If(c.Prop("Nullable"), (c.Attributes And ColumnAttributesEnum.adColNullable) <> 0))
                Dim def As String
                If auto AndAlso (primary Is Nothing OrElse KeyIs(primary, c.Name)) Then
                    def = c.Name & " INTEGER PRIMARY KEY AUTOINCREMENT"
                    autoKey = True
                Else
                    Select Case c.Type
                        Case DataTypeEnum.adInteger : def = c.Name & " INT"
                        Case DataTypeEnum.adSingle : def = c.Name & " REAL"
                        Case DataTypeEnum.adDouble : def = c.Name & " FLOAT"
                        Case DataTypeEnum.adLongVarWChar : def = c.Name & " LONGVARCHAR COLLATE JET"
                        Case Else : def = c.Name & " VARCHAR(" & If(c.DefinedSize > 0, c.DefinedSize, 255) & ") COLLATE JET"
                    End Select
                End If
                If Not nullable Then def &= " NOT NULL"
                defs.Add(def)
            Next
            For Each k In table.Keys.Items
                Dim cols = String.Join(",", k.Columns.Items.Select(Function(c) c.Name))
                Select Case k.Type
                    Case KeyTypeEnum.adKeyPrimary
                        If Not autoKey Then defs.Add("PRIMARY KEY (" & cols & ")")
                    Case KeyTypeEnum.adKeyUnique
                        defs.Add("UNIQUE (" & cols & ")")
                    Case KeyTypeEnum.adKeyForeign
                        defs.Add("CONSTRAINT " & k.Name & " FOREIGN KEY (" & cols & ") REFERENCES " & k.RelatedTable &
                                 " (" & String.Join(",", k.Columns.Items.Select(Function(c) c.RelatedColumn)) & ")" &
                                 If(k.UpdateRule = RuleEnum.adRICascade, " ON UPDATE CASCADE", "") &
                                 If(k.DeleteRule = RuleEnum.adRICascade, " ON DELETE CASCADE", ""))
                End Select
            Next
            Dim sql As New StringBuilder("CREATE TABLE " & table.Name & " (" & String.Join(", ", defs) & ");")
            For Each x In table.Indexes.Items
                sql.Append(If(x.Unique, " CREATE UNIQUE INDEX ", " CREATE INDEX ") & table.Name & "_" & x.Name &
                           " ON " & table.Name & " (" & String.Join(",", x.Columns.Items.Select(Function(c) c.Name)) & ");")
            Next
            Using db = Global.System.Data.OleDb.JetSql.Connect(catalog.File), tx = db.BeginTransaction(), cmd As New SqliteCommand(sql.ToString(), db)
                cmd.ExecuteNonQuery()
                tx.Commit()
            End Using
        End Sub

        Private Shared Function KeyIs(k As Key, column As String) As Boolean
            Return k.Columns.Items.Count = 1 AndAlso String.Equals(k.Columns.Items(0).Name, column, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    Public Class Table
        Public Property Name As String
        Public ReadOnly Property Columns As New ColumnList
        Public ReadOnly Property Keys As New KeyList
        Public ReadOnly Property Indexes As New IndexList
    End Class

    ' The columns of a table, key or index, by position in append order or by name.
    Public Class ColumnList
        Friend ReadOnly Items As New List(Of Column)

        Default Public ReadOnly Property Item(index As Object) As Column
            Get
                If TypeOf index Is String Then
                    Return Items.Find(Function(c) String.Equals(c.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                End If
                Return Items(CInt(index))
            End Get
        End Property

        ' A Column object keeps its own type and size; a name takes the type and size given.
        Public Sub Append(item As Object, Optional type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional definedSize As Integer = 0)
            If TypeOf item Is Column Then
                Items.Add(CType(item, Column))
            Else
                Items.Add(New Column With {.Name = CStr(item), .Type = type, .DefinedSize = definedSize})
            End If
        End Sub
    End Class

    ' Attributes 0, the default, means the column is required.
    Public Class Column
        Public Property Name As String
        Public Property Type As DataTypeEnum = DataTypeEnum.adVarWChar
        Public Property DefinedSize As Integer
        Public Property Attributes As ColumnAttributesEnum
        Public Property ParentCatalog As Catalog
        Public Property RelatedColumn As String
        Public ReadOnly Property Properties As New ColumnProperties

        Friend Function Prop(name As String) As Object
            Return Properties.Find(name)
        End Function
    End Class

    Public Class ColumnProperties
        Private ReadOnly items As New Dictionary(Of String, ColumnProperty)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(name As String) As ColumnProperty
            Get
                If Not items.ContainsKey(name) Then items.Add(name, New ColumnProperty)
                Return items(name)
            End Get
        End Property

        Friend Function Find(name As String) As Object
            Return If(items.ContainsKey(name), items(name).Value, Nothing)
        End Function
    End Class

    Public Class ColumnProperty
        Public Property Value As Object
    End Class

    Public Class Key
        Public Property Name As String
        Public Property Type As KeyTypeEnum = KeyTypeEnum.adKeyPrimary
        Public Property RelatedTable As String
        Public Property UpdateRule As RuleEnum
        Public Property DeleteRule As RuleEnum
        Public ReadOnly Property Columns As New ColumnList
    End Class

    Public Class KeyList
        Friend ReadOnly Items As New List(Of Key)

        ' The key's own Type decides; the program passes adKeyPrimary for its foreign keys too.
        Public Sub Append(key As Key, Optional type As KeyTypeEnum = KeyTypeEnum.adKeyPrimary)
            Items.Add(key)
        End Sub
    End Class

    Public Class Index
        Public Property Name As String
        Public Property Unique As Boolean
        Public Property IndexNulls As AllowNullsEnum
        Public ReadOnly Property Columns As New ColumnList
    End Class

    Public Class IndexList
        Friend ReadOnly Items As New List(Of Index)

        Public Sub Append(index As Index)
            Items.Add(index)
        End Sub
    End Class

    Public Class Group
    End Class
End Namespace

Namespace Global.ADODB
    Public Class Placeholder
    End Class
End Namespace
