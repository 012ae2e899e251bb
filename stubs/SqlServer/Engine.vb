' SQL Server stand-in (not the real server): T-SQL sessions on DuckDB, one DuckDB connection per session.
Imports System.Globalization
Imports DuckDB.NET.Data

Friend Class VarV
    Public Value As Object, Ty As String
End Class

Partial Public Class Session
    Private Shared Root As DuckDBConnection
    Private Shared ReadOnly Lk As New Object
    Private Shared RootFolder As String
    Private ReadOnly Folder As String
    Private Cn As DuckDBConnection
    Private Db As String = "master"
    Private Vars As New Dictionary(Of String, VarV)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Curs As New Dictionary(Of String, Object())(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly IdIns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Private Out As List(Of BatchItem)
    Private RowCnt, Fetch, TranCnt, Flow As Integer
    Private LastId As Object = DBNull.Value
    Private NoCnt As Boolean
    Private Src As String
    Private ColK As Dictionary(Of String, String), ColKDb As String

    Public Sub New(dataFolder As String)
        Folder = dataFolder
    End Sub

    Public ReadOnly Property Database As String
        Get
            Return Db
        End Get
    End Property

    Public Sub Open(database As String)
        If Cn IsNot Nothing Then
            If TranCnt > 0 Then NonQ("ROLLBACK")
            TranCnt = 0 : NoCnt = False : Curs.Clear() : IdIns.Clear()
        Else
            Cn = Connect(Folder)
            For Each s In {"SET default_collation = 'nocase'", "CREATE TEMP MACRO iif(c, a, b) AS CASE WHEN c THEN a ELSE b END", "CREATE TEMP MACRO tslen(s) AS length(rtrim(CAST(s AS VARCHAR)))",
                           "CREATE TEMP MACRO charindex(a, b) AS instr(b, a)", "CREATE TEMP MACRO space(n) AS repeat(' ', n)", "CREATE TEMP MACRO replicate(s, n) AS repeat(s, n)"}
                NonQ(s)
            Next
        End If
        ' An empty database name opens master, not the login's default database as SQL Server
        ' does.
        Use(If(String.IsNullOrEmpty(database), "master", database), 4060)
    End Sub

    Public Function Execute(sql As String, params As List(Of SqlParam)) As List(Of BatchItem)
        Out = New List(Of BatchItem) : Vars = New Dictionary(Of String, VarV)(StringComparer.OrdinalIgnoreCase) : Src = sql : Flow = 0
        Try
            If params IsNot Nothing Then
                For Each p In params
                    Dim nm = If(p.Name.StartsWith("@"), p.Name, "@" & p.Name)
                    Vars(nm) = New VarV With {.Value = If(p.Value, DBNull.Value), .Ty = If(p.Type Is Nothing, Nothing, DuckOf(p.Type))}
                Next
            End If
            Dim i = 0
            Run(ParseList(Lex(sql), i, False))
        Catch ex As Exception
            ' Any error ends the whole batch and rolls back an open transaction, while SQL Server
            ' by default goes on with the next statement after most errors and keeps the
            ' transaction open.
            Out.Add(ErrItem(ex))
            If TranCnt > 0 Then
                Try : NonQ("ROLLBACK") : Catch : End Try
                TranCnt = 0
            End If
        End Try
        Return Out
    End Function

    Public Sub Close()
        If Cn IsNot Nothing Then Cn.Dispose()
        Cn = Nothing
    End Sub

    Public Shared Sub Seed(dataFolder As String, database As String, scriptPath As String)
        If IO.File.Exists(IO.Path.Combine(dataFolder, database & ".duckdb")) Then Return
        Dim s As New Session(dataFolder)
        s.Open("master")
        Dim batches = Text.RegularExpressions.Regex.Split(IO.File.ReadAllText(scriptPath), "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase).ToList()
        batches.Insert(0, "CREATE DATABASE [" & database & "]")
        For Each b In batches
            If b.Trim() = "" Then Continue For
            If s.Database = "master" AndAlso Not b.StartsWith("CREATE DATABASE") Then s.Execute("USE [" & database & "]", Nothing)
            For Each it In s.Execute(b, Nothing)
                If it.ErrorNumber > 0 Then Console.Error.WriteLine("seed " & database & ": " & it.Message)
            Next
        Next
        s.Close()
    End Sub

    ' ---- DuckDB instance and databases ----
    Private Shared Function Connect(folder As String) As DuckDBConnection
        SyncLock Lk
            If Root Is Nothing Then
                IO.Directory.CreateDirectory(folder)
                RootFolder = folder
                Root = New DuckDBConnection("Data Source=:memory:")
                Root.Open()
                Attach("master")
                For Each f In IO.Directory.GetFiles(folder, "*.duckdb")
                    Dim n = IO.Path.GetFileNameWithoutExtension(f)
                    If Not n.Equals("master", StringComparison.OrdinalIgnoreCase) Then Attach(n)
                Next
            End If
            Dim c = Root.Duplicate()
            c.Open()
            Return c
        End SyncLock
    End Function

    Private Shared Sub Attach(name As String)
        For Each s In {"ATTACH " & Q(IO.Path.Combine(RootFolder, name & ".duckdb")) & " AS " & Qi(name), "CREATE TABLE IF NOT EXISTS " & Qi(name) & ".main.__procs(name VARCHAR PRIMARY KEY, body VARCHAR)"}
            Using k = Root.CreateCommand()
                k.CommandText = s : k.ExecuteNonQuery()
            End Using
        Next
    End Sub

    Private Function DbName(name As String) As String
        Dim r = Query("SELECT database_name FROM duckdb_databases() WHERE database_name = " & Q(name) & " AND database_name NOT IN ('memory', 'system', 'temp')")
        Return If(r.Rows.Count > 0, CStr(r.Rows(0)(0)), Nothing)
    End Function

    Private Sub Use(name As String, errNo As Integer)
        Dim n = DbName(name)
        If n Is Nothing Then Throw New SqlServerError(errNo, If(errNo = 4060, "Cannot open database """ & name & """ requested by the login. The login failed.", "Database '" & name & "' does not exist. Make sure that the name is entered correctly."))
        NonQ("USE " & Qi(n))
        Db = n
    End Sub

    ' ---- running DuckDB SQL ----
    Private Function NonQ(sql As String) As Integer
        Using k = Cn.CreateCommand()
            k.CommandText = sql
            Return k.ExecuteNonQuery()
        End Using
    End Function

    Private Function Query(sql As String) As BatchItem
        Dim it As New BatchItem With {.Columns = New List(Of ColumnInfo), .Rows = New List(Of Object())}
        Using k = Cn.CreateCommand()
            k.CommandText = sql
            Using r = k.ExecuteReader()
                Dim sch = r.GetSchemaTable(), n = r.FieldCount
                For c = 0 To n - 1
                    Dim ft = r.GetFieldType(c), ci As New ColumnInfo With {.Name = r.GetName(c), .Kind = SqlKind.NVarChar, .Length = 4000}
                    Select Case ft.Name
                        Case "Int32", "UInt16" : ci.Kind = SqlKind.Int
                        Case "Int64", "BigInteger", "UInt32", "UInt64" : ci.Kind = SqlKind.BigInt
                        Case "Int16", "SByte" : ci.Kind = SqlKind.SmallInt
                        Case "Byte" : ci.Kind = SqlKind.TinyInt
                        Case "Boolean" : ci.Kind = SqlKind.Bit
                        Case "Decimal"
                            ci.Kind = SqlKind.Decimal : ci.Precision = 18 : ci.Scale = 0
                            Try
                                ci.Precision = CByte(sch.Rows(c)("NumericPrecision")) : ci.Scale = CByte(sch.Rows(c)("NumericScale"))
                            Catch
                            End Try
                        Case "Double" : ci.Kind = SqlKind.Float
                        Case "Single" : ci.Kind = SqlKind.Real
                        ' DATE values come back as datetime, so a client never receives a date
                        ' column from this stub.
                        Case "DateTime", "DateOnly", "DateTimeOffset" : ci.Kind = SqlKind.DateTime
                        Case "Guid" : ci.Kind = SqlKind.UniqueIdentifier
                        Case "Stream", "Byte[]" : ci.Kind = SqlKind.Image : ci.Length = -1
                    End Select
                    it.Columns.Add(ci)
                Next
                If it.Columns.Any(Function(x) x.Kind = SqlKind.Decimal AndAlso x.Precision = 0) Then
                    Using k2 = Cn.CreateCommand()
                        k2.CommandText = "DESCRIBE " & sql
                        Using r2 = k2.ExecuteReader()
                            Dim c = 0
                            While r2.Read() AndAlso c < n
                                Dim g = Text.RegularExpressions.Regex.Match(r2.GetString(1), "DECIMAL\((\d+),(\d+)\)")
                                If g.Success AndAlso it.Columns(c).Kind = SqlKind.Decimal Then it.Columns(c).Precision = CByte(g.Groups(1).Value) : it.Columns(c).Scale = CByte(g.Groups(2).Value)
                                c += 1
                            End While
                        End Using
                    End Using
                End If
                While r.Read()
                    Dim row(n - 1) As Object
                    For c = 0 To n - 1
                        Dim v = If(r.IsDBNull(c), DBNull.Value, r.GetValue(c))
                        If TypeOf v Is IO.Stream Then
                            Using ms As New IO.MemoryStream
                                DirectCast(v, IO.Stream).CopyTo(ms) : v = ms.ToArray()
                            End Using
                        ElseIf TypeOf v Is DateOnly Then
                            v = DirectCast(v, DateOnly).ToDateTime(TimeOnly.MinValue)
                        ElseIf TypeOf v Is Numerics.BigInteger OrElse TypeOf v Is UInt32 OrElse TypeOf v Is UInt64 Then
                            v = CLng(v.ToString())
                        ElseIf TypeOf v Is UInt16 Then
                            v = CInt(v)
                        ElseIf TypeOf v Is SByte Then
                            v = CShort(v)
                        ElseIf TypeOf v Is Decimal Then
                            v = Math.Round(DirectCast(v, Decimal), it.Columns(c).Scale) + New Decimal(0, 0, 0, False, it.Columns(c).Scale)
                        ElseIf TypeOf v Is TimeSpan OrElse TypeOf v Is TimeOnly Then
                            v = v.ToString()
                        End If
                        row(c) = v
                    Next
                    it.Rows.Add(row)
                End While
                For c0 = 0 To n - 1
                    Dim ci = it.Columns(c0), c = c0
                    ' The column type follows the data: BIGINT narrows to int when every value
                    ' fits, whereas the type SQL Server reports does not depend on the values.
                    If ci.Kind = SqlKind.BigInt AndAlso it.Rows.All(Function(x) IsDBNull(x(c)) OrElse Math.Abs(CLng(x(c))) <= Integer.MaxValue) Then
                        ci.Kind = SqlKind.Int
                        For Each x In it.Rows
                            If Not IsDBNull(x(c)) Then x(c) = CInt(x(c))
                        Next
                    End If
                    ' Strings are reported as nvarchar(4000), or nvarchar(max) once a value is
                    ' longer, not with the column's declared type and length.
                    If ci.Kind = SqlKind.NVarChar Then
                        For Each x In it.Rows
                            If Not IsDBNull(x(c)) Then
                                x(c) = x(c).ToString()
                                If CStr(x(c)).Length > 4000 Then ci.Length = -1
                            End If
                        Next
                    End If
                Next
            End Using
        End Using
        Return it
    End Function

    Private Function Scalar(t As List(Of Tok), Optional ty As String = Nothing) As Object
        Dim e = Rw(t)
        Dim r = Query("SELECT " & If(ty Is Nothing, e, "CAST((" & e & ") AS " & ty & ")"))
        Return If(r.Rows.Count > 0, r.Rows(0)(0), DBNull.Value)
    End Function

    Private Function Cond(t As List(Of Tok)) As Boolean
        Dim r = Query("SELECT CASE WHEN " & Rw(t) & " THEN 1 ELSE 0 END")
        Return CInt(r.Rows(0)(0)) = 1
    End Function

    Private Sub Count(n As Integer)
        RowCnt = n
        If Not NoCnt Then Out.Add(New BatchItem With {.RowCount = n})
    End Sub

    ' ---- values ----
    Private Function VarLit(name As String) As String
        Select Case name.ToUpperInvariant()
            Case "@@ROWCOUNT" : Return RowCnt.ToString()
            Case "@@FETCH_STATUS" : Return Fetch.ToString()
            ' @@ERROR is always 0 and @@SPID always 51, the same for every session, unlike SQL
            ' Server.
            Case "@@ERROR", "@@SPID" : Return If(name.ToUpperInvariant() = "@@SPID", "51", "0")
            Case "@@TRANCOUNT" : Return TranCnt.ToString()
            Case "@@IDENTITY" : Return Lit(LastId, "BIGINT")
            Case "@@SERVERNAME" : Return Q(Environment.MachineName)
            Case "@@VERSION" : Return "'Microsoft SQL Server 2019 (stand-in)'"
        End Select
        If Not Vars.ContainsKey(name) Then Throw New SqlServerError(137, "Must declare the scalar variable """ & name & """.")
        Return Lit(Vars(name).Value, Vars(name).Ty)
    End Function

    Private Shared Function Lit(v As Object, ty As String) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return If(ty Is Nothing, "NULL", "CAST(NULL AS " & ty & ")")
        Dim ic = CultureInfo.InvariantCulture
        Select Case True
            Case TypeOf v Is String : Return Q(CStr(v))
            Case TypeOf v Is Boolean : Return If(CBool(v), "1", "0")
            ' Keeps exact milliseconds, while SQL Server's datetime rounds to steps of .000, .003
            ' and .007 seconds.
            Case TypeOf v Is DateTime : Return "TIMESTAMP '" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", ic) & "'"
            Case TypeOf v Is DateTimeOffset : Return "TIMESTAMP '" & DirectCast(v, DateTimeOffset).DateTime.ToString("yyyy-MM-dd HH:mm:ss.fff", ic) & "'"
            Case TypeOf v Is Byte() : Return "from_hex('" & Convert.ToHexString(DirectCast(v, Byte())) & "')"
            Case TypeOf v Is Double, TypeOf v Is Single : Return "CAST('" & Convert.ToDouble(v).ToString("R", ic) & "' AS DOUBLE)"
            Case TypeOf v Is Guid : Return Q(v.ToString())
            Case TypeOf v Is Decimal, TypeOf v Is Integer, TypeOf v Is Long, TypeOf v Is Short, TypeOf v Is Byte
                Return If(ty IsNot Nothing AndAlso ty.StartsWith("DECIMAL"), "CAST(" & Convert.ToString(v, ic) & " AS " & ty & ")", Convert.ToString(v, ic))
        End Select
        Return Q(Convert.ToString(v, ic))
    End Function

    Private Shared Function DuckOf(c As ColumnInfo) As String
        Select Case c.Kind
            Case SqlKind.Int : Return "INTEGER"
            Case SqlKind.BigInt : Return "BIGINT"
            Case SqlKind.SmallInt : Return "SMALLINT"
            Case SqlKind.TinyInt : Return "UTINYINT"
            Case SqlKind.Bit : Return "BOOLEAN"
            ' A money parameter becomes DECIMAL(19,4); Query never reports Money, so such values
            ' come back as decimal.
            Case SqlKind.Decimal, SqlKind.Money : Return If(c.Kind = SqlKind.Money, "DECIMAL(19,4)", "DECIMAL(" & If(c.Precision = 0, 38, c.Precision) & "," & c.Scale & ")")
            Case SqlKind.Float : Return "DOUBLE"
            Case SqlKind.Real : Return "FLOAT"
            Case SqlKind.DateTime : Return "TIMESTAMP"
            Case SqlKind.Date : Return "DATE"
            Case SqlKind.VarBinary, SqlKind.Image : Return "BLOB"
            Case SqlKind.UniqueIdentifier : Return "UUID"
        End Select
        ' Character types get VARCHAR with no length, so a longer parameter value is not cut to
        ' its declared length as SQL Server would cut it.
        Return "VARCHAR"
    End Function

    Private Function ErrItem(ex As Exception) As BatchItem
        Dim se = TryCast(ex, SqlServerError)
        If se IsNot Nothing Then Return New BatchItem With {.ErrorNumber = se.Number, .Message = se.Message}
        Dim m = ex.Message, n = 50000
        Dim g = Text.RegularExpressions.Regex.Match(m, "Table with name (\S+) does not exist")
        If g.Success Then
            n = 208 : m = "Invalid object name '" & g.Groups(1).Value.TrimEnd("!"c) & "'."
        ElseIf m.Contains("Referenced column") Then
            n = 207 : g = Text.RegularExpressions.Regex.Match(m, "column ""?([^"" ]+)""? not found") : m = "Invalid column name '" & g.Groups(1).Value & "'."
        ElseIf m.Contains("Duplicate key") OrElse m.Contains("PRIMARY KEY or UNIQUE constraint") Then
            n = 2627 : m = "Violation of PRIMARY KEY constraint. Cannot insert duplicate key. " & m
        ElseIf m.Contains("NOT NULL constraint") Then
            ' Apart from 208, 207 and 2627, mapped errors keep DuckDB's message text and only the
            ' number matches SQL Server; all other errors get 50000.
            n = 515
        ElseIf m.Contains("Conversion Error") Then
            n = 245
        ElseIf m.Contains("already exists") Then
            n = 2714
        ElseIf m.Contains("Parser Error") Then
            n = 102
        End If
        Return New BatchItem With {.ErrorNumber = n, .Message = m}
    End Function

    ' Column name -> "S" (string) / "N" (number) / "?" in the current database, for + between strings.
    Private Function ColKinds() As Dictionary(Of String, String)
        If ColK Is Nothing OrElse ColKDb <> Db Then
            ColK = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) : ColKDb = Db
            For Each r In Query("SELECT column_name, data_type FROM information_schema.columns WHERE table_catalog = current_database()").Rows
                ' Kinds are kept per column name across all tables; a name whose kind differs
                ' between tables gets ?, whereas SQL Server uses the type of the column actually
                ' referenced.
                Dim k = If(CStr(r(1)) = "VARCHAR", "S", If(CStr(r(1)) Like "TIMESTAMP*" OrElse CStr(r(1)) = "BLOB", "?", "N"))
                Dim c = CStr(r(0))
                ColK(c) = If(ColK.ContainsKey(c) AndAlso ColK(c) <> k, "?", k)
            Next
        End If
        Return ColK
    End Function
End Class
