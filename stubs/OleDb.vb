' Stand-in for System.Data.OleDb with the Jet/ACE provider behind it, which Mono does not have (its
' OleDb throws NotImplementedException, and there is no Jet or COM). The .mdb files keep the names
' and paths the program uses, but hold SQLite data reached through Mono.Data.Sqlite. Only the
' members the program calls are here. The Jet SQL the program sends is rewritten for SQLite
' (JetSql.Translate), every connection enforces foreign keys with their cascades, text compares as
' in Jet's Japanese sort order (the collation JET, InStr and LIKE), a reader is read in full when
' the command runs so that no open reader holds a lock, and OleDbDataAdapter.Fill answers the
' TRANSFORM ... PIVOT crosstabs.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        VarWChar = 202
    End Enum

    Public Class OleDbConnection
        Implements IDisposable

        Public Property ConnectionString As String = ""
        Friend Db As SqliteConnection

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Db Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Sub Open()
            If Db IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Db = JetSql.Connect(JetSql.DataSource(ConnectionString))
        End Sub

        Public Sub Close()
            If Db IsNot Nothing Then Db.Dispose()
            Db = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function BeginTransaction(isolationLevel As IsolationLevel) As OleDbTransaction
            Return New OleDbTransaction(Me, OpenDb().BeginTransaction(isolationLevel))
        End Function

        ' "Tables" gives TABLE_NAME, and "Columns" with {Nothing, Nothing, table} gives that table's
        ' COLUMN_NAME rows.
        Public Function GetSchema(collectionName As String, Optional restrictionValues As String() = Nothing) As DataTable
            Return OpenDb().GetSchema(collectionName, restrictionValues)
        End Function

        Friend Function OpenDb() As SqliteConnection
            If Db Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            Return Db
        End Function
    End Class

    Public Class OleDbTransaction
        Private ReadOnly tx As SqliteTransaction

        Friend Sub New(con As OleDbConnection, tx As SqliteTransaction)
            Connection = con
            Me.tx = tx
        End Sub

        ' Nothing once the transaction has been committed or rolled back.
        Public ReadOnly Property Connection As OleDbConnection

        Public Sub Commit()
            Finish().Commit()
        End Sub

        Public Sub Rollback()
            Finish().Rollback()
        End Sub

        Private Function Finish() As SqliteTransaction
            If Connection Is Nothing Then Throw New InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.")
            _Connection = Nothing
            Return tx
        End Function
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    ' Values are bound by position to the ? markers; the names are not looked at.
    Public Class OleDbParameterCollection
        Private ReadOnly items As New List(Of OleDbParameter)

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As OleDbParameter
            Get
                Dim p = items.Find(Function(x) String.Equals(x.ParameterName, name, StringComparison.OrdinalIgnoreCase))
                If p Is Nothing Then Throw New IndexOutOfRangeException("An OleDbParameter with ParameterName '" & name & "' is not contained by this OleDbParameterCollection.")
                Return p
            End Get
        End Property

        Public Function Add(value As OleDbParameter) As OleDbParameter
            items.Add(value)
            Return value
        End Function

        Public Function Add(name As String, type As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, Nothing))
        End Function

        Public Function AddWithValue(name As String, value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        Public Sub Clear()
            items.Clear()
        End Sub

        Friend Function Values() As Object()
            Return items.Select(Function(p) p.Value).ToArray()
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        ' SQLite keeps one transaction per connection, so every command on it takes part anyway.
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            ' A SQLite file has no password to change.
            If Regex.IsMatch(CommandText, "^\s*ALTER\s+DATABASE\s+PASSWORD\b", RegexOptions.IgnoreCase) Then Return 0
            Using cmd = Prepare(CommandText)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Me, CommandText)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ' The SQLite command for Jet SQL text, with this command's parameter values bound.
        Friend Function Prepare(sql As String) As SqliteCommand
            If Connection Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized.")
            Dim markers As Integer
            Dim cmd As New SqliteCommand(JetSql.Translate(sql, markers), Connection.OpenDb())
            Dim values = Parameters.Values()
            If markers > values.Length Then
                cmd.Dispose()
                Throw New InvalidOperationException("No value given for one or more required parameters.")
            End If
            For i = 0 To markers - 1
                Dim v = values(i)
                If v Is Nothing Then v = DBNull.Value
                If TypeOf v Is Decimal Then v = CDbl(v)
                cmd.Parameters.AddWithValue("@p" & i, v)
            Next
            Return cmd
        End Function
    End Class

    ' The whole result is read when the command runs, so the reader holds no lock on the file and
    ' may stay open (or go to another form) while other connections write.
    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly command As OleDbCommand
        Private ReadOnly sql As String
        Private ReadOnly ordinals As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Names As New List(Of String)
        Friend ReadOnly Rows As New List(Of Object())
        Private position As Integer = -1
        Private closedFlag As Boolean

        Friend Sub New(command As OleDbCommand, sql As String)
            Me.command = command
            Me.sql = sql
            Using cmd = command.Prepare(sql), r = cmd.ExecuteReader()
                For i = 0 To r.FieldCount - 1
                    Names.Add(r.GetName(i))
                    If Not ordinals.ContainsKey(r.GetName(i)) Then ordinals.Add(r.GetName(i), i)
                Next
                Do While r.Read()
                    Dim row(r.FieldCount - 1) As Object
                    For i = 0 To row.Length - 1
                        ' A DATETIME column holding Jet's 'yyyy/MM/dd HH:mm:ss' text is read as text.
                        Try
                            row(i) = r.GetValue(i)
                        Catch e As FormatException
                            row(i) = r.GetString(i)
                        End Try
                    Next
                    Rows.Add(row)
                Loop
            End Using
        End Sub

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                If closedFlag OrElse position < 0 OrElse position >= Rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
                Dim i As Integer
                If Not ordinals.TryGetValue(name, i) Then Throw New IndexOutOfRangeException(name)
                Return Rows(position)(i)
            End Get
        End Property

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Rows.Count > 0
            End Get
        End Property

        Public ReadOnly Property IsClosed As Boolean
            Get
                Return closedFlag
            End Get
        End Property

        Public Function Read() As Boolean
            If closedFlag Then Throw New InvalidOperationException("Invalid attempt to call Read when reader is closed.")
            If position < Rows.Count Then position += 1
            Return position < Rows.Count
        End Function

        Public Sub Close()
            closedFlag = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ' Column 0 is ColumnName and column 2 ColumnSize (the n of VARCHAR(n)).
        Public Function GetSchemaTable() As DataTable
            Using cmd = command.Prepare(sql), r = cmd.ExecuteReader(CommandBehavior.SchemaOnly)
                Return r.GetSchemaTable()
            End Using
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly command As OleDbCommand

        Public Sub New(selectCommand As OleDbCommand)
            command = selectCommand
        End Sub

        ' A TRANSFORM agg SELECT fields FROM ... GROUP BY ... [ORDER BY ...] PIVOT expr crosstab
        ' gives one row per group, in the ORDER BY order, with the fields followed by one column
        ' per pivot value (ascending, numerically when all are numbers) holding agg or DBNull.
        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Dim table As New DataTable(srcTable)
            Dim m = Regex.Match(command.CommandText, "^\s*TRANSFORM\s+(?<agg>.+?)(\s+AS\s+\w+)?\s+SELECT\s+(?<sel>.+?)\s+FROM\s+(?<from>.+?)(\s+ORDER\s+BY\s+(?<ord>.+?))?\s+PIVOT\s+(?<pv>.+?)\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then
                Dim r = command.ExecuteReader()
                For Each n In r.Names
                    table.Columns.Add(n, GetType(Object))
                Next
                For Each row In r.Rows
                    table.Rows.Add(row)
                Next
            Else
                Dim pv = m.Groups("pv").Value
                Dim r = New OleDbDataReader(command, "SELECT " & m.Groups("sel").Value & ", " & pv & ", " & m.Groups("agg").Value &
                                        " FROM " & m.Groups("from").Value & ", " & pv &
                                        If(m.Groups("ord").Success, " ORDER BY " & m.Groups("ord").Value, ""))
                Dim fields = r.Names.Count - 2
                Dim heads = r.Rows.Select(Function(x) If(IsDBNull(x(fields)), "<>", CStr(x(fields)))).Distinct().ToList()
                If heads.All(Function(h) IsNumeric(h)) Then
                    heads.Sort(Function(a, b) CDbl(a).CompareTo(CDbl(b)))
                Else
                    heads.Sort(StringComparer.Ordinal)
                End If
                For i = 0 To fields - 1
                    table.Columns.Add(r.Names(i), GetType(Object))
                Next
                For Each h In heads
                    table.Columns.Add(h, GetType(Object))
                Next
                Dim groups As New Dictionary(Of String, DataRow)
                For Each x In r.Rows
                    Dim key = String.Join(ChrW(0), x.Take(fields))
                    Dim row As DataRow = Nothing
                    If Not groups.TryGetValue(key, row) Then
                        row = table.NewRow()
                        For i = 0 To fields - 1
                            row(i) = x(i)
                        Next
                        table.Rows.Add(row)
                        groups.Add(key, row)
                    End If
                    row(If(IsDBNull(x(fields)), "<>", CStr(x(fields)))) = x(fields + 1)
                Next
            End If
            If dataSet.Tables.Contains(srcTable) Then dataSet.Tables.Remove(srcTable)
            dataSet.Tables.Add(table)
            Return table.Rows.Count
        End Function
    End Class

    ' Connection strings, and the Jet SQL dialect turned into SQLite's.
    Friend NotInheritable Class JetSql

        Shared Sub New()
            For Each t In {GetType(JetLeft), GetType(JetRight), GetType(JetVal), GetType(JetInt), GetType(JetIsNull),
                           GetType(JetDateAdd), GetType(JetFormat), GetType(JetDatePart), GetType(JetInStr), GetType(JetLike), GetType(JetText)}
                SqliteFunction.RegisterFunction(t)
            Next
        End Sub

        ' The file named by Data Source, for a Jet or ACE provider; anything else fails as it
        ' would in OLE DB. Passwords, Mode and the other Jet settings are not needed.
        Friend Shared Function DataSource(connectionString As String) As String
            Dim keys As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each part In If(connectionString, "").Split(";"c)
                Dim eq = part.IndexOf("="c)
                If eq > 0 Then keys(part.Substring(0, eq).Trim()) = part.Substring(eq + 1).Trim()
            Next
            Dim provider As String = Nothing
            If Not keys.TryGetValue("Provider", provider) Then Throw New ArgumentException("An OLE DB Provider was not specified in the ConnectionString.")
            If Not Regex.IsMatch(provider, "^Microsoft\.(Jet|ACE)\.OLEDB\.\d+\.\d+$", RegexOptions.IgnoreCase) Then
                Throw New InvalidOperationException("The '" & provider & "' provider is not registered on the local machine.")
            End If
            Dim file As String = Nothing
            If Not keys.TryGetValue("Data Source", file) OrElse file = "" Then Throw New ArgumentException("Data Source is missing from the ConnectionString.")
            If Path.DirectorySeparatorChar = "/"c Then file = file.Replace("\"c, "/"c)
            Return file
        End Function

        Friend Shared Function Connect(file As String) As SqliteConnection
            If Not IO.File.Exists(file) Then Throw New FileNotFoundException("Could not find file '" & file & "'.", file)
            Dim db As New SqliteConnection("Data Source=" & file & ";FailIfMissing=True")
            db.Open()
            Using cmd As New SqliteCommand("PRAGMA foreign_keys=ON", db)
                cmd.ExecuteNonQuery()
            End Using
            Return db
        End Function

        ' The last two give the left/right/mid results, and the text columns of the program's own
        ' CREATE and ALTER TABLE, the collation JET.
        Private Shared ReadOnly Rewrites As String(,) = {
            {"\bDELETE\s+\*\s*FROM\b", "DELETE FROM"},
            {"\bDISTINCTROW\b", "DISTINCT"},
            {"=\s*ANY\s*\(", " IN ("},
            {"\bint\s+IDENTITY\s*\(\s*1\s*,\s*1\s*\)", "INTEGER"},
            {"\bTRUE\b", "-1"},
            {"\bFALSE\b", "0"},
            {"/", "*1.0/"},
            {"\bmid\s*\(", "substr("},
            {"\blen\s*\(", "length("},
            {"\b(left|right|val|int|isnull|dateadd|format|datepart|instr)\s*\(", "J_$1("},
            {"\b(substr|J_left|J_right)\(\s*([\w.]+|\?)\s*,", "$1($2 COLLATE JET,"},
            {"\b(n?varchar\s*\(\s*\d+\s*\)|longvarchar\b)", "$1 COLLATE JET"}}

        ' Rewrites the text outside quoted literals, turns "..." and #date# literals into '...',
        ' and numbers the ? markers @p0, @p1, ... in order.
        Friend Shared Function Translate(sql As String, ByRef markers As Integer) As String
            Dim result As New StringBuilder
            Dim count = 0
            Dim start = 0
            Dim i = 0
            While i <= sql.Length
                Dim c = If(i < sql.Length, sql(i), ChrW(0))
                If c = "'"c OrElse c = """"c OrElse c = "#"c OrElse c = ChrW(0) Then
                    Dim code = sql.Substring(start, i - start)
                    For k = 0 To Rewrites.GetLength(0) - 1
                        code = Regex.Replace(code, Rewrites(k, 0), Rewrites(k, 1), RegexOptions.IgnoreCase)
                    Next
                    result.Append(Regex.Replace(code, "\?", Function(x)
                                                              count += 1
                                                              Return "@p" & (count - 1)
                                                          End Function))
                    If c = ChrW(0) Then Exit While
                    Dim j = i + 1
                    Do While j < sql.Length
                        If sql(j) = c Then
                            If c <> "#"c AndAlso j + 1 < sql.Length AndAlso sql(j + 1) = c Then
                                j += 1
                            Else
                                Exit Do
                            End If
                        End If
                        j += 1
                    Loop
                    Dim body = sql.Substring(i + 1, Math.Min(j, sql.Length) - i - 1)
                    Dim d As Date
                    If c = "#"c AndAlso Not Date.TryParse(body, d) Then
                        result.Append("#")
                        start = i + 1
                        i += 1
                        Continue While
                    End If
                    If c = "#"c Then body = d.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture)
                    If c = """"c Then body = body.Replace("""""", """").Replace("'", "''")
                    result.Append("'").Append(body).Append("'")
                    i = j + 1
                    start = i
                Else
                    i += 1
                End If
            End While
            markers = count
            Return result.ToString()
        End Function

        ' Text as Jet's Japanese sort order compares it: full-width letters, digits, signs and space
        ' as half-width ones, half-width katakana as full-width, lower case as upper and hiragana as
        ' katakana.
        Friend Shared Function Fold(text As String) As String
            text = Regex.Replace(text, "[\u3000\uFF01-\uFF5E\uFF61-\uFF9F]+", Function(m) m.Value.Normalize(NormalizationForm.FormKC)).ToUpperInvariant()
            Return Regex.Replace(text, "[\u3041-\u3096]", Function(m) ChrW(AscW(m.Value) + &H60))
        End Function

        ' Jet's text dates, 'yyyy/MM/dd' and the like, read in the current culture.
        Friend Shared Function ToDate(v As Object) As Date
            Return If(TypeOf v Is Date, CDate(v), Date.Parse(CStr(v), CultureInfo.CurrentCulture))
        End Function
    End Class

    ' Jet's functions, each Null when its first argument is Null.
    <SqliteFunction(Name:="J_LEFT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetLeft
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return If(IsDBNull(args(0)), args(0), Strings.Left(CStr(args(0)), CInt(args(1))))
        End Function
    End Class

    <SqliteFunction(Name:="J_RIGHT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetRight
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return If(IsDBNull(args(0)), args(0), Strings.Right(CStr(args(0)), CInt(args(1))))
        End Function
    End Class

    <SqliteFunction(Name:="J_VAL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetVal
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return If(IsDBNull(args(0)), args(0), Conversion.Val(CStr(args(0))))
        End Function
    End Class

    <SqliteFunction(Name:="J_INT", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetInt
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return If(IsDBNull(args(0)), args(0), Conversion.Int(CDbl(args(0))))
        End Function
    End Class

    <SqliteFunction(Name:="J_ISNULL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetIsNull
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return If(IsDBNull(args(0)), 1, 0)
        End Function
    End Class

    ' DateAdd(interval, number, date) as text 'yyyy/MM/dd HH:mm:ss'.
    <SqliteFunction(Name:="J_DATEADD", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetDateAdd
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(1)) OrElse IsDBNull(args(2)) Then Return DBNull.Value
            Return DateAndTime.DateAdd(CStr(args(0)), CDbl(args(1)), JetSql.ToDate(args(2))).ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function
    End Class

    <SqliteFunction(Name:="J_FORMAT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetFormat
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(0)) Then Return args(0)
            Dim v = args(0)
            If TypeOf v Is String AndAlso IsDate(v) Then v = JetSql.ToDate(v)
            Return Strings.Format(v, CStr(args(1)))
        End Function
    End Class

    ' The part as text, so that it equals the '2016' or '3' the program compares it with (Jet
    ' converts; SQLite does not convert a function's result).
    <SqliteFunction(Name:="J_DATEPART", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetDatePart
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(1)) Then Return args(1)
            Return CStr(DateAndTime.DatePart(CStr(args(0)), JetSql.ToDate(args(1))))
        End Function
    End Class

    ' The collation JET of the text columns and of the left/right/mid results: text compared, sorted
    ' and grouped as Jet does.
    <SqliteFunction(Name:="JET", FuncType:=FunctionType.Collation)>
    Friend NotInheritable Class JetText
        Inherits SqliteFunction
        Public Overrides Function Compare(param1 As String, param2 As String) As Integer
            Return String.CompareOrdinal(JetSql.Fold(param1), JetSql.Fold(param2))
        End Function
    End Class

    ' InStr(a, b) compared as the collation compares, giving the position in a itself also where
    ' folding has joined a half-width kana and its sound mark into one character.
    <SqliteFunction(Name:="J_INSTR", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetInStr
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(0)) OrElse IsDBNull(args(1)) Then Return DBNull.Value
            Dim a = CStr(args(0))
            Dim i = JetSql.Fold(a).IndexOf(JetSql.Fold(CStr(args(1))), StringComparison.Ordinal)
            Dim k = i
            Do While i >= 0 AndAlso i < a.Length AndAlso JetSql.Fold(a.Substring(0, i + 1)).Length <= k
                i += 1
            Loop
            Return i + 1
        End Function
    End Class

    ' x LIKE pattern, which SQLite hands over as like(pattern, x), with the % and _ wildcards.
    <SqliteFunction(Name:="LIKE", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetLike
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            If IsDBNull(args(0)) OrElse IsDBNull(args(1)) Then Return DBNull.Value
            Dim pattern = Regex.Replace(CStr(args(0)), "%|_|[^%_]+", Function(m) If(m.Value = "%", ".*", If(m.Value = "_", ".", Regex.Escape(JetSql.Fold(m.Value)))))
            Return If(Regex.IsMatch(JetSql.Fold(CStr(args(1))), "^" & pattern & "\z", RegexOptions.Singleline), 1, 0)
        End Function
    End Class

End Namespace
