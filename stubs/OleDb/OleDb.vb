' Stand-in for the Jet OLE DB provider (System.Data.OleDb), which Mono does not have.
' A ".mdb" file here is an SQLite database; the work is handed to Mono.Data.Sqlite.
' Only the types and members that the program calls are declared, and only the Jet constructs
' that its SQL uses are rewritten: DELETE *, [path].table, SELECT ... INTO, UPDATE (a LEFT JOIN b
' ON ...) SET, ALTER TABLE ... ALTER COLUMN, "?" and "@name" parameters bound by position, and
' qualified column names such as "txt.txt" read back from joins. Text columns are declared
' COLLATE NOCASE in the schema files, so text compares without case as in Jet.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Friend Db As SqliteConnection
        Public Property ConnectionString As String = ""

        Public Sub New()
        End Sub

        Public Sub New(sConnectionString As String)
            ConnectionString = sConnectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                If Db Is Nothing Then Return ConnectionState.Closed
                Return Db.State
            End Get
        End Property

        ' The file named by "Data Source=" in the Jet connection string.
        Public ReadOnly Property DataSource As String
            Get
                Dim m As Match = Regex.Match(ConnectionString, "Data Source\s*=\s*([^;]+)", RegexOptions.IgnoreCase)
                Return If(m.Success, m.Groups(1).Value.Trim.Trim(""""c), "")
            End Get
        End Property

        Public Sub Open()
            If Not IO.File.Exists(DataSource) Then Throw New IO.FileNotFoundException("Database not found", DataSource)
            Db = New SqliteConnection("Data Source=" & DataSource & ";Version=3;Default Timeout=10")
            Db.Open()
        End Sub

        Public Sub Close()
            If Db IsNot Nothing Then Db.Close() : Db.Dispose() : Db = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ' Tables: TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, TABLE_TYPE. Columns: TABLE_NAME,
        ' COLUMN_NAME, ORDINAL_POSITION, DATA_TYPE name. restrictions(2) names one table.
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            Dim dt As New DataTable
            Dim tbl As String = If(restrictions IsNot Nothing AndAlso restrictions.Length > 2 AndAlso restrictions(2) IsNot Nothing, restrictions(2).ToString, Nothing)
            If schema = OleDbSchemaGuid.Tables Then
                For Each c In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                    dt.Columns.Add(c)
                Next
                For Each r In Query("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite_%' ORDER BY name")
                    If tbl Is Nothing OrElse String.Equals(tbl, r(0).ToString, StringComparison.OrdinalIgnoreCase) Then dt.Rows.Add(Nothing, Nothing, r(0), "TABLE")
                Next
            Else
                For Each c In {"TABLE_NAME", "COLUMN_NAME", "ORDINAL_POSITION", "DATA_TYPE"}
                    dt.Columns.Add(c)
                Next
                Dim names As New List(Of String)
                If tbl IsNot Nothing Then
                    names.Add(tbl)
                Else
                    For Each r In Query("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite_%'")
                        names.Add(r(0).ToString)
                    Next
                End If
                For Each t In names
                    For Each r In Query("PRAGMA table_info(""" & t.Replace("""", """""") & """)")
                        dt.Rows.Add(t, r(1), CInt(r(0)) + 1, r(2))
                    Next
                Next
            End If
            Return dt
        End Function

        Private Function Query(sql As String) As List(Of Object())
            Using c As New SqliteCommand(sql, Db)
                Return New OleDbDataReader(c.ExecuteReader).Rows
            End Using
        End Function
    End Class

    Public Class OleDbParameterCollection
        Friend Values As New List(Of Object)

        Public Function AddWithValue(name As String, value As Object) As Object
            Values.Add(value)
            Return value
        End Function

        Public Sub Clear()
            Values.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(sql As String, cn As OleDbConnection)
            CommandText = sql
            Connection = cn
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return Run(0)
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Run(1)
        End Function

        Public Function ExecuteScalar() As Object
            Return Run(2)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private ReadOnly attached As New List(Of String)
        Private bound As Integer

        ' Translates the Jet statement, attaches the databases that it names by path, runs the
        ' SQLite statements in turn and detaches them again. The last statement gives the result:
        ' mode 0 a reader, 1 the rows changed, 2 the first value.
        Private Function Run(mode As Integer) As Object
            Dim db As SqliteConnection = Connection.Db
            Dim sql As String = Regex.Replace(CommandText, "\[([^\]]+\.mdb)\]\.", New MatchEvaluator(AddressOf Attach), RegexOptions.IgnoreCase)
            Try
                Dim result As Object = Nothing
                For Each s In Translate(sql, db)
                    Using c As New SqliteCommand(BindParameters(s.Item1), db)
                        If s.Item2 Then
                            For i As Integer = 0 To Parameters.Values.Count - 1
                                c.Parameters.AddWithValue("@jetp" & i, If(Parameters.Values(i), DBNull.Value))
                            Next
                        End If
                        Select Case mode
                            Case 0 : result = New OleDbDataReader(c.ExecuteReader)
                            Case 1 : result = c.ExecuteNonQuery
                            Case Else : result = c.ExecuteScalar
                        End Select
                    End Using
                Next
                Return result
            Finally
                For Each a In attached
                    Using d As New SqliteCommand("DETACH DATABASE " & a, db)
                        d.ExecuteNonQuery()
                    End Using
                Next
                attached.Clear()
            End Try
        End Function

        ' "[path].table": the database at path is attached as jetN, and the table is read there.
        Private Function Attach(m As Match) As String
            Dim alias_ As String = "jet" & attached.Count
            Using a As New SqliteCommand("ATTACH DATABASE @f AS " & alias_, Connection.Db)
                a.Parameters.AddWithValue("@f", m.Groups(1).Value)
                a.ExecuteNonQuery()
            End Using
            attached.Add(alias_)
            Return alias_ & "."
        End Function

        ' Jet binds parameters by position: every "?" or "@name" outside quotes takes the next one.
        Private Function BindParameters(sql As String) As String
            bound = 0
            Return Regex.Replace(sql, "'(?:[^']|'')*'|\?|@\w+", New MatchEvaluator(AddressOf BindParameter))
        End Function

        Private Function BindParameter(m As Match) As String
            If m.Value.StartsWith("'") Then Return m.Value
            bound += 1
            Return "@jetp" & (bound - 1).ToString
        End Function

        ' Returns the SQLite statements for one Jet statement, each with a flag that says whether
        ' it takes the parameters.
        Private Shared Function Translate(sql As String, db As SqliteConnection) As List(Of Tuple(Of String, Boolean))
            Dim out As New List(Of Tuple(Of String, Boolean))
            Dim s As String = sql.Trim
            Dim m As Match

            s = Regex.Replace(s, "^DELETE\s+\*\s+FROM", "DELETE FROM", RegexOptions.IgnoreCase)

            m = Regex.Match(s, "^ALTER\s+TABLE\s+\S+\s+ALTER\s+COLUMN\s", RegexOptions.IgnoreCase)
            If m.Success Then Return out ' SQLite columns take any type: nothing to change.

            ' SELECT cols INTO t FROM src ... : the new table takes the source's declaration.
            m = Regex.Match(s, "^SELECT\s+(.+?)\s+INTO\s+(\w+)\s+FROM\s+((?:(\w+)\.)?(\w+))(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then
                Dim schemaName As String = If(m.Groups(4).Success, m.Groups(4).Value, "main")
                Dim create As String = Nothing
                Using c As New SqliteCommand("SELECT sql FROM " & schemaName & ".sqlite_master WHERE type='table' AND name=@n COLLATE NOCASE", db)
                    c.Parameters.AddWithValue("@n", m.Groups(5).Value)
                    create = TryCast(c.ExecuteScalar, String)
                End Using
                If m.Groups(1).Value.Trim = "*" AndAlso create IsNot Nothing Then
                    out.Add(Tuple.Create(Regex.Replace(create, "^CREATE\s+TABLE\s+(""[^""]+""|\[[^\]]+\]|\w+)", "CREATE TABLE " & m.Groups(2).Value, RegexOptions.IgnoreCase), False))
                    out.Add(Tuple.Create("INSERT INTO " & m.Groups(2).Value & " SELECT * FROM " & m.Groups(3).Value & m.Groups(6).Value, True))
                Else
                    out.Add(Tuple.Create("CREATE TABLE " & m.Groups(2).Value & " AS SELECT " & m.Groups(1).Value & " FROM " & m.Groups(3).Value & m.Groups(6).Value, True))
                End If
                Return out
            End If

            ' UPDATE (a LEFT JOIN b ON a.x=b.y) SET a.c=b.d WHERE cond
            m = Regex.Match(s, "^UPDATE\s*\(\s*(\w+)\s+(?:LEFT\s+|INNER\s+)?JOIN\s+(\w+)\s+ON\s+(.+?)\)\s*SET\s+(?:\1\.)?(\w+)\s*=\s*(.+?)(?:\s+WHERE\s+(.+))?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then
                Dim a As String = m.Groups(1).Value, b As String = m.Groups(2).Value
                Dim upd As String = "UPDATE " & a & " SET " & m.Groups(4).Value & "=(SELECT " & m.Groups(5).Value & " FROM " & b & " WHERE " & m.Groups(3).Value & " LIMIT 1)"
                If m.Groups(6).Success Then upd &= " WHERE " & m.Groups(6).Value
                out.Add(Tuple.Create(upd, True))
                Return out
            End If

            ' INSERT INTO t SELECT a,b FROM ...: Jet matches the columns by name.
            m = Regex.Match(s, "^INSERT\s+INTO\s+(\w+)\s+SELECT\s+(?!\*)(.+?)\s+FROM\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then s = "INSERT INTO " & m.Groups(1).Value & " (" & m.Groups(2).Value & ") " & s.Substring(m.Groups(1).Index + m.Groups(1).Length).TrimStart

            out.Add(Tuple.Create(s, True))
            Return out
        End Function
    End Class

    ' The rows are read at once, so the SQLite statement is finished before the caller moves on,
    ' as Jet lets a reader stay open while other commands change the same tables.
    Public Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly names As New List(Of String)
        Private ReadOnly tables As New List(Of String)
        Friend ReadOnly Rows As New List(Of Object())
        Private pos As Integer = -1

        Friend Sub New(rd As SqliteDataReader)
            Using rd
                Dim schema As DataTable = Nothing
                Try
                    schema = rd.GetSchemaTable
                Catch
                End Try
                For i As Integer = 0 To rd.FieldCount - 1
                    ' SQLite numbers a repeated column name ("txt:1"); Jet keeps the name.
                    names.Add(Text.RegularExpressions.Regex.Replace(rd.GetName(i), ":\d+$", ""))
                    Dim t As String = ""
                    If schema IsNot Nothing AndAlso schema.Columns.Contains("BaseTableName") AndAlso i < schema.Rows.Count Then t = schema.Rows(i)("BaseTableName").ToString
                    tables.Add(t)
                Next
                While rd.Read
                    Dim v(rd.FieldCount - 1) As Object
                    rd.GetValues(v)
                    rows.Add(v)
                End While
            End Using
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return rows.Count > 0
            End Get
        End Property

        Public Function Read() As Boolean
            pos += 1
            Return pos < rows.Count
        End Function

        ' "table.column" picks the column of that table, as Jet names a column that two joined
        ' tables share.
        Public Function GetOrdinal(name As String) As Integer
            For i As Integer = 0 To names.Count - 1
                If String.Equals(names(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Dim dot As Integer = name.IndexOf("."c)
            If dot > 0 Then
                Dim t As String = name.Substring(0, dot), c As String = name.Substring(dot + 1)
                For i As Integer = 0 To names.Count - 1
                    If String.Equals(names(i), c, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(tables(i), t, StringComparison.OrdinalIgnoreCase) Then Return i
                Next
                For i As Integer = 0 To names.Count - 1
                    If String.Equals(names(i), c, StringComparison.OrdinalIgnoreCase) Then Return i
                Next
            End If
            Throw New IndexOutOfRangeException(name)
        End Function

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return rows(pos)(GetOrdinal(name))
            End Get
        End Property

        Default Public ReadOnly Property Item(i As Integer) As Object
            Get
                Return rows(pos)(i)
            End Get
        End Property

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Friend Adapter As SqliteDataAdapter

        Public Sub New(sql As String, cn As OleDbConnection)
            Adapter = New SqliteDataAdapter(sql, cn.Db)
        End Sub

        Public Function Fill(dt As DataTable) As Integer
            Return Adapter.Fill(dt)
        End Function

        Public Function Update(dt As DataTable) As Integer
            Return Adapter.Update(dt)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Adapter.Dispose()
        End Sub
    End Class

    Public Class OleDbCommandBuilder
        Implements IDisposable

        Private ReadOnly builder As SqliteCommandBuilder

        Public Sub New(da As OleDbDataAdapter)
            builder = New SqliteCommandBuilder(da.Adapter)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            builder.Dispose()
        End Sub
    End Class
End Namespace
