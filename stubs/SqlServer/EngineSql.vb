' SQL Server stand-in (not the real server): T-SQL tokens, statement parser and the rewriter into DuckDB SQL.
Imports System.Globalization

Friend Class Tok
    Public K As Char, T As String, U As String, P As Integer
    Public Sub New(k As Char, t As String, Optional p As Integer = -1)
        Me.K = k : Me.T = t : U = t.ToUpperInvariant() : Me.P = p
    End Sub
    Public Function [Is](ParamArray w() As String) As Boolean
        Return K = "i"c AndAlso Array.IndexOf(w, U) >= 0
    End Function
End Class

Friend Class Stm
    Public Kind As String, T As New List(Of Tok), A As List(Of Stm), B As List(Of Stm)
End Class

Partial Public Class Session
    Private Shared ReadOnly Starts As New HashSet(Of String)(Split("SELECT INSERT UPDATE DELETE MERGE CREATE ALTER DROP TRUNCATE DECLARE SET IF ELSE BEGIN END WHILE PRINT USE EXEC EXECUTE OPEN FETCH CLOSE DEALLOCATE COMMIT ROLLBACK RETURN BREAK CONTINUE RAISERROR GO"))
    Private Shared ReadOnly NoAlias As New HashSet(Of String)(Split("WHERE JOIN INNER LEFT RIGHT FULL CROSS OUTER ON ORDER GROUP UNION HAVING WITH SET USING WHEN VALUES SELECT FROM INTO AND OR EXCEPT INTERSECT"))
    Private Shared ReadOnly StrFns As New HashSet(Of String)(Split("CONCAT SUBSTRING LEFT RIGHT LTRIM RTRIM UPPER LOWER REPLACE CONVERT CAST ISNULL COALESCE FORMAT STR TRIM REPLICATE SPACE"))

    Friend Shared Function Lex(s As String) As List(Of Tok)
        Dim r As New List(Of Tok), i = 0, n = s.Length
        While i < n
            Dim c = s(i), st = i, nx = If(i + 1 < n, s(i + 1), ChrW(0))
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso nx = "-"c Then
                Dim j = s.IndexOf(vbLf, i) : i = If(j < 0, n, j)
            ElseIf c = "/"c AndAlso nx = "*"c Then
                ' Block comments end at the first closing marker here, whereas SQL Server lets
                ' block comments nest and waits for the matching one.
                Dim j = s.IndexOf("*/", i + 2) : i = If(j < 0, n, j + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso nx = "'"c) Then
                If c <> "'"c Then i += 1
                Dim sb As New Text.StringBuilder : i += 1
                While i < n
                    If s(i) = "'"c Then
                        If i + 1 < n AndAlso s(i + 1) = "'"c Then sb.Append("'"c) : i += 2 : Continue While
                        Exit While
                    End If
                    sb.Append(s(i)) : i += 1
                End While
                i += 1 : r.Add(New Tok("s"c, sb.ToString(), st))
            ElseIf c = "["c OrElse c = """"c Then
                ' A doubled closing bracket or doubled double quote ends the name here, unlike SQL
                ' Server, which reads it as one escaped character inside the name.
                Dim j = s.IndexOf(If(c = "["c, "]"c, """"c), i + 1) : If j < 0 Then j = n
                r.Add(New Tok("q"c, s.Substring(i + 1, j - i - 1), st)) : i = j + 1
            ElseIf c = "0"c AndAlso (nx = "x"c OrElse nx = "X"c) Then
                i += 2 : While i < n AndAlso Uri.IsHexDigit(s(i)) : i += 1 : End While
                r.Add(New Tok("x"c, s.Substring(st + 2, i - st - 2), st))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(nx)) Then
                While i < n AndAlso (Char.IsDigit(s(i)) OrElse s(i) = "."c) : i += 1 : End While
                If i < n AndAlso (s(i) = "e"c OrElse s(i) = "E"c) Then
                    i += 1 : If i < n AndAlso (s(i) = "+"c OrElse s(i) = "-"c) Then i += 1
                    While i < n AndAlso Char.IsDigit(s(i)) : i += 1 : End While
                End If
                r.Add(New Tok("n"c, s.Substring(st, i - st), st))
            ElseIf c = "@"c OrElse Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                i += 1 : If c = "@"c AndAlso nx = "@"c Then i += 1
                While i < n AndAlso (Char.IsLetterOrDigit(s(i)) OrElse "_#$@".IndexOf(s(i)) >= 0) : i += 1 : End While
                r.Add(New Tok(If(c = "@"c, "v"c, "i"c), s.Substring(st, i - st), st))
            Else
                Dim two = If(i + 1 < n, s.Substring(i, 2), "")
                If Array.IndexOf({"<>", "!=", "<=", ">=", "||", "+=", "-=", "*=", "/=", "::"}, two) >= 0 Then
                    r.Add(New Tok("o"c, two, st)) : i += 2
                Else
                    r.Add(New Tok("o"c, c.ToString(), st)) : i += 1
                End If
            End If
        End While
        Return r
    End Function

    Private Shared Function Nxt(t As List(Of Tok), i As Integer, ParamArray w() As String) As Boolean
        Return i < t.Count AndAlso t(i).Is(w)
    End Function

    Friend Shared Function ParseList(t As List(Of Tok), ByRef i As Integer, inBlock As Boolean) As List(Of Stm)
        Dim r As New List(Of Stm)
        Do
            While i < t.Count AndAlso t(i).T = ";" AndAlso t(i).K = "o"c : i += 1 : End While
            If i >= t.Count Then Exit Do
            If t(i).Is("END") Then
                If inBlock Then Exit Do
                Throw New SqlServerError(156, "Incorrect syntax near the keyword 'END'.")
            End If
            ' GO is skipped as a separator here, while SQL Server itself rejects it with a syntax
            ' error, since only client tools split batches on it.
            If t(i).Is("GO") Then i += 1 : Continue Do
            r.Add(ParseOne(t, i))
        Loop
        Return r
    End Function

    Private Shared Function ParseOne(t As List(Of Tok), ByRef i As Integer) As Stm
        Dim w = t(i)
        If w.Is("BEGIN") AndAlso Not Nxt(t, i + 1, "TRAN", "TRANSACTION") Then
            i += 1
            Dim s As New Stm With {.Kind = "BLOCK", .A = ParseList(t, i, True)}
            If i < t.Count Then i += 1
            Return s
        End If
        If w.Is("IF", "WHILE") Then
            i += 1
            Dim s As New Stm With {.Kind = w.U, .T = Upto(t, i, Nothing)}
            If i >= t.Count Then Throw New SqlServerError(102, "Incorrect syntax near '" & w.T & "'.")
            s.A = New List(Of Stm) From {ParseOne(t, i)}
            If w.Is("IF") Then
                Dim j = i
                While j < t.Count AndAlso t(j).T = ";" AndAlso t(j).K = "o"c : j += 1 : End While
                If Nxt(t, j, "ELSE") Then i = j + 1 : s.B = New List(Of Stm) From {ParseOne(t, i)}
            End If
            Return s
        End If
        Dim st As New Stm With {.Kind = If(w.K = "i"c, w.U, "?")}
        If st.Kind = "EXECUTE" Then st.Kind = "EXEC"
        st.T = Upto(t, i, st)
        Return st
    End Function

    ' Tokens of one simple statement (or of an IF/WHILE condition when st is Nothing).
    Private Shared Function Upto(t As List(Of Tok), ByRef i As Integer, st As Stm) As List(Of Tok)
        Dim r As New List(Of Tok), d = 0, cs = 0, kind = If(st Is Nothing, "", st.Kind)
        Dim whole = (kind = "CREATE" OrElse kind = "ALTER") AndAlso Nxt(t, i + 1, "PROCEDURE", "PROC", "VIEW", "FUNCTION", "TRIGGER")
        Dim seenSel = kind = "SELECT", seenSet = False, seenVal = False
        While i < t.Count
            Dim k = t(i)
            If d = 0 AndAlso cs = 0 AndAlso r.Count > 0 AndAlso Not whole Then
                If k.K = "o"c AndAlso k.T = ";" Then i += 1 : Exit While
                If k.K = "i"c AndAlso Starts.Contains(k.U) Then
                    Dim p = r(r.Count - 1), ok = False
                    Select Case kind
                        Case "MERGE" : ok = k.Is("UPDATE", "INSERT", "DELETE", "SET")
                        Case "SELECT", "INSERT", "DECLARE"
                            ok = k.Is("SELECT") AndAlso (p.Is("UNION", "ALL", "EXCEPT", "INTERSECT") OrElse (kind = "INSERT" AndAlso Not seenSel AndAlso Not seenVal) OrElse (kind = "DECLARE" AndAlso p.Is("FOR")))
                        Case "UPDATE" : ok = k.Is("SET") AndAlso Not seenSet
                        Case "ALTER" : ok = k.Is("ALTER", "DROP") AndAlso Nxt(t, i + 1, "COLUMN", "CONSTRAINT")
                        Case "DROP" : ok = k.Is("IF") AndAlso p.Is("TABLE", "VIEW", "PROCEDURE", "PROC")
                        Case "" : ok = k.Is("SELECT") AndAlso p.Is("UNION", "ALL", "EXCEPT", "INTERSECT")
                    End Select
                    If Not ok Then Exit While
                    If k.Is("SELECT") Then seenSel = True
                    If k.Is("SET") Then seenSet = True
                End If
                If k.Is("VALUES") Then seenVal = True
            End If
            If k.K = "o"c AndAlso k.T = "(" Then d += 1
            If k.K = "o"c AndAlso k.T = ")" Then d -= 1
            If k.Is("CASE") Then cs += 1
            If k.Is("END") AndAlso cs > 0 Then cs -= 1
            r.Add(k) : i += 1
        End While
        Return r
    End Function

    ' ---- helpers on token lists ----
    Friend Shared Function FindTop(t As List(Of Tok), from As Integer, ParamArray w() As String) As Integer
        Dim d = 0
        For j = from To t.Count - 1
            Dim k = t(j)
            If k.K = "o"c AndAlso k.T = ")" Then d -= 1
            If d = 0 AndAlso (k.Is(w) OrElse (k.K = "o"c AndAlso Array.IndexOf(w, k.T) >= 0)) Then Return j
            If k.K = "o"c AndAlso k.T = "(" Then d += 1
        Next
        Return -1
    End Function

    Friend Shared Function SplitTop(t As List(Of Tok), Optional sep As String = ",") As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok)), cur As New List(Of Tok), d = 0
        For Each k In t
            If k.K = "o"c AndAlso k.T = "(" Then d += 1
            If k.K = "o"c AndAlso k.T = ")" Then d -= 1
            If d = 0 AndAlso k.K = "o"c AndAlso k.T = sep Then r.Add(cur) : cur = New List(Of Tok) : Continue For
            cur.Add(k)
        Next
        r.Add(cur)
        Return r
    End Function

    ' Index of the ")" matching the "(" at i.
    Friend Shared Function Close(t As List(Of Tok), i As Integer) As Integer
        Dim d = 0
        For j = i To t.Count - 1
            If t(j).K = "o"c AndAlso t(j).T = "(" Then d += 1
            If t(j).K = "o"c AndAlso t(j).T = ")" Then d -= 1 : If d = 0 Then Return j
        Next
        Return t.Count - 1
    End Function

    Friend Shared Function Rng(t As List(Of Tok), a As Integer, Optional b As Integer = -1) As List(Of Tok)
        If b < 0 Then b = t.Count
        If a >= b Then Return New List(Of Tok)
        Return t.GetRange(a, b - a)
    End Function

    Friend Shared Function Q(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    Friend Shared Function Qi(s As String) As String
        Return """" & s.Replace("""", """""") & """"
    End Function

    ' A T-SQL type at t(i) (advancing i) as a DuckDB type.
    Friend Shared Function MapType(t As List(Of Tok), ByRef i As Integer) As String
        If i >= t.Count Then Return "VARCHAR"
        Dim n = t(i).U : i += 1
        If n = "DOUBLE" AndAlso Nxt(t, i, "PRECISION") Then i += 1
        If Nxt(t, i, "VARYING") Then i += 1
        Dim a As New List(Of String)
        If i < t.Count AndAlso t(i).T = "(" Then
            Dim e = Close(t, i)
            For Each p In SplitTop(Rng(t, i + 1, e)) : a.Add(String.Join("", p.Select(Function(x) x.T))) : Next
            i = e + 1
        End If
        Select Case n
            Case "INT", "INTEGER" : Return "INTEGER"
            Case "BIGINT", "SMALLINT" : Return n
            Case "TINYINT" : Return "UTINYINT"
            Case "BIT" : Return "BOOLEAN"
            Case "DECIMAL", "NUMERIC", "DEC" : Return "DECIMAL(" & If(a.Count > 0, a(0), "18") & "," & If(a.Count > 1, a(1), "0") & ")"
            Case "MONEY" : Return "DECIMAL(19,4)"
            Case "SMALLMONEY" : Return "DECIMAL(10,4)"
            Case "FLOAT", "DOUBLE" : Return "DOUBLE"
            Case "REAL" : Return "FLOAT"
            ' DATETIMEOFFSET loses its offset here, unlike SQL Server, which keeps it as part of
            ' the value.
            Case "DATETIME", "SMALLDATETIME", "DATETIME2", "DATETIMEOFFSET" : Return "TIMESTAMP"
            Case "DATE", "TIME" : Return n
            ' TIMESTAMP and ROWVERSION become plain binary columns, so no value is generated on
            ' insert or update, as SQL Server does for them.
            Case "VARBINARY", "BINARY", "IMAGE", "TIMESTAMP", "ROWVERSION" : Return "BLOB"
            Case "UNIQUEIDENTIFIER" : Return "UUID"
            Case Else : Return "VARCHAR"
        End Select
    End Function

    ' ---- the rewriter ----
    Private Function ArgList(t As List(Of Tok), i As Integer, ByRef e As Integer) As List(Of List(Of Tok))
        e = Close(t, i)
        Return SplitTop(Rng(t, i + 1, e))
    End Function

    Private Function StrVal(a As List(Of Tok)) As String
        If a.Count = 1 AndAlso a(0).K = "s"c Then Return a(0).T
        If a.Count = 1 AndAlso a(0).K = "v"c AndAlso Vars.ContainsKey(a(0).T) Then Return CStr(Vars(a(0).T).Value)
        Dim v = Scalar(a)
        Return If(IsDBNull(v), Nothing, CStr(v))
    End Function

    ' "S" string, "N" number, "?" unknown: the kind of the operand token at j, looking left (dir -1) or right.
    Private Function Kind(t As List(Of Tok), j As Integer, dir As Integer) As String
        If j < 0 OrElse j >= t.Count Then Return "?"
        Dim k = t(j)
        Select Case k.K
            Case "s"c : Return "S"
            Case "n"c : Return "N"
            Case "v"c
                If Not Vars.ContainsKey(k.T) Then Return "?"
                Dim ty = Vars(k.T).Ty
                Return If(ty = "VARCHAR", "S", If(ty Is Nothing OrElse ty = "TIMESTAMP" OrElse ty = "BLOB", "?", "N"))
            Case "o"c
                If dir < 0 AndAlso k.T = ")" Then
                    Dim d = 0
                    For m = j To 0 Step -1
                        If t(m).T = ")" AndAlso t(m).K = "o"c Then d += 1
                        If t(m).T = "(" AndAlso t(m).K = "o"c Then d -= 1 : If d = 0 Then Return If(m > 0 AndAlso StrFns.Contains(t(m - 1).U), "S", "?")
                    Next
                End If
                If dir > 0 AndAlso k.T = "(" Then Return Kind(t, j + 1, 1)
                Return "?"
            Case Else
                If dir > 0 Then
                    If j + 1 < t.Count AndAlso t(j + 1).T = "(" Then Return If(StrFns.Contains(k.U), "S", "?")
                    While j + 2 < t.Count AndAlso t(j + 1).T = "." : j += 2 : End While
                    k = t(j)
                End If
                Dim c = ColKinds()
                Return If(c.ContainsKey(k.T), c(k.T), "?")
        End Select
    End Function

    Friend Function Rw(t As List(Of Tok)) As String
        Dim sb As New Text.StringBuilder, d = 0, pend As New Dictionary(Of Integer, String), i = 0
        While i < t.Count
            Dim k = t(i), s As String = Nothing, nx = If(i + 1 < t.Count, t(i + 1), Nothing)
            Dim isCall = nx IsNot Nothing AndAlso nx.K = "o"c AndAlso nx.T = "("
            Select Case k.K
                Case "s"c : s = Q(k.T)
                Case "x"c : s = "from_hex('" & k.T & "')"
                Case "n"c : s = k.T
                Case "v"c : s = VarLit(k.T)
                Case "o"c
                    s = k.T
                    If k.T = "(" Then d += 1
                    If k.T = ")" Then
                        If pend.ContainsKey(d) Then sb.Append(" " & pend(d)) : pend.Remove(d)
                        d -= 1
                    End If
                    If k.T = "+" Then
                        Dim l = Kind(t, i - 1, -1), r = Kind(t, i + 1, 1)
                        If (l = "S" AndAlso r <> "N") OrElse (r = "S" AndAlso l <> "N") Then s = "||"
                    End If
                Case Else
                    Dim e As Integer
                    ' Table hints are dropped, so none of the locking or index choice they ask SQL
                    ' Server for takes place.
                    If k.Is("WITH") AndAlso isCall AndAlso i + 2 < t.Count AndAlso t(i + 2).Is("NOLOCK", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST", "TABLOCK", "TABLOCKX", "NOWAIT", "READUNCOMMITTED", "PAGLOCK", "XLOCK", "INDEX") Then i = Close(t, i + 1) + 1 : Continue While
                    If k.K = "i"c AndAlso isCall Then
                        Select Case k.U
                            Case "ISNULL" : s = "coalesce"
                            ' GETUTCDATE gives local time here, not UTC as in SQL Server.
                            Case "GETDATE", "SYSDATETIME", "GETUTCDATE" : s = "current_localtimestamp"
                            Case "LEN" : s = "tslen"
                            Case "NEWID" : s = "uuid"
                            Case "DB_NAME" : s = "current_database"
                            Case "SCOPE_IDENTITY", "IDENT_CURRENT"
                                ' The argument is skipped and LastId returned, so IDENT_CURRENT
                                ' does not look at the named table as SQL Server does.
                                ArgList(t, i + 1, e) : s = Lit(LastId, "BIGINT") : i = e
                            Case "SERVERPROPERTY", "HOST_NAME"
                                Dim a = ArgList(t, i + 1, e), p = If(a(0).Count > 0, StrVal(a(0)), "MachineName")
                                ' Any property whose name contains NAME gives the machine name,
                                ' ProductVersion a fixed string and every other property NULL;
                                ' HOST_NAME yields this machine's name, whereas SQL Server reports
                                ' the client workstation's.
                                s = If(p IsNot Nothing AndAlso p.ToUpperInvariant() Like "*NAME*", Q(Environment.MachineName), If(p = "ProductVersion", "'15.0.2000.5'", "NULL")) : i = e
                            Case "CONVERT"
                                Dim a = ArgList(t, i + 1, e), j = 0, ty = MapType(a(0), j)
                                Dim fmt = If(a.Count > 2, DateFmt(StrVal(a(2))), Nothing)
                                ' A style only takes effect for the listed date styles and a
                                ' character target; other styles are ignored, while SQL Server
                                ' also applies styles to numbers, binary and other targets.
                                s = If(fmt IsNot Nothing AndAlso ty = "VARCHAR", "strftime(CAST((" & Rw(a(1)) & ") AS TIMESTAMP), " & Q(fmt) & ")", "CAST((" & Rw(a(1)) & ") AS " & ty & ")") : i = e
                            Case "CAST"
                                Dim a = Rng(t, i + 2, Close(t, i + 1)), x = a.Count - 1
                                While x > 0 AndAlso Not (a(x).Is("AS") AndAlso FindTop(a, x, "AS") = x) : x -= 1 : End While
                                Dim j = x + 1
                                s = "CAST((" & Rw(Rng(a, 0, x)) & ") AS " & MapType(a, j) & ")" : i = Close(t, i + 1)
                            Case "FORMAT"
                                Dim a = ArgList(t, i + 1, e), f = StrVal(a(1))
                                ' Only a few date pattern letters are translated and a culture
                                ' argument is ignored, whereas SQL Server's FORMAT also formats
                                ' numbers and honors the culture.
                                f = If(f = "yyyyMMdd", "%Y-%m-%d", f.Replace("yyyy", "%Y").Replace("MM", "%m").Replace("dd", "%d").Replace("HH", "%H").Replace("mm", "%M").Replace("ss", "%S"))
                                s = "strftime(CAST((" & Rw(a(0)) & ") AS TIMESTAMP), " & Q(f) & ")" : i = e
                            Case "OBJECT_ID"
                                Dim a = ArgList(t, i + 1, e), nm = StrVal(a(0)), ty = If(a.Count > 1, StrVal(a(1)), Nothing)
                                ' Only the last name part is matched, so the schema in a name such
                                ' as a.b is ignored, unlike SQL Server.
                                Dim ps = If(nm, "").Replace("[", "").Replace("]", "").Split("."c), db = If(ps.Length > 2, ps(0), Nothing)
                                s = "(SELECT id FROM (" & Cat("SYSOBJECTS", db) & ") o WHERE name = " & Q(ps(ps.Length - 1)) & If(ty Is Nothing, "", " AND xtype = " & Q(ty.Trim())) & " LIMIT 1)" : i = e
                        End Select
                    End If
                    If s Is Nothing AndAlso k.K = "i"c AndAlso Not isCall Then
                        Select Case k.U
                            ' LIKE always matches without regard to case, whereas in SQL Server
                            ' that follows the collation.
                            Case "LIKE" : s = "ILIKE"
                            Case "COLLATE" : i += 2 : Continue While
                            Case "CURRENT_TIMESTAMP" : s = "current_localtimestamp()"
                            Case "TOP"
                                Dim j = i + 1, n As String
                                If t(j).T = "(" Then n = Rw(Rng(t, j + 1, Close(t, j))) : j = Close(t, j) + 1 Else n = Rw(Rng(t, j, j + 1)) : j += 1
                                ' PERCENT is skipped, so TOP n PERCENT keeps n rows rather than n
                                ' percent of them as in SQL Server.
                                If Nxt(t, j, "PERCENT") Then j += 1
                                pend(d) = "LIMIT " & n : i = j : Continue While
                        End Select
                    End If
                    If s Is Nothing Then
                        Dim ps As New List(Of Tok) From {k}, j = i + 1
                        While j < t.Count AndAlso t(j).T = "." AndAlso t(j).K = "o"c
                            If j + 1 < t.Count AndAlso t(j + 1).T = "." Then ps.Add(New Tok("i"c, "")) : j += 1 : Continue While
                            If j + 1 < t.Count AndAlso (t(j + 1).K = "i"c OrElse t(j + 1).K = "q"c) Then ps.Add(t(j + 1)) : j += 2 Else ps.Add(New Tok("o"c, "*")) : j += 2
                        End While
                        Dim last = ps(ps.Count - 1).U, sch = If(ps.Count > 1, ps(ps.Count - 2).U, ""), db = If(ps.Count > 2, ps(0).T, Nothing)
                        Dim cn As String = Nothing
                        If sch = "INFORMATION_SCHEMA" OrElse sch = "SYS" Then cn = sch & "." & last
                        If (sch = "" OrElse sch = "DBO") AndAlso k.K = "i"c AndAlso Not isCall AndAlso Array.IndexOf({"SYSOBJECTS", "SYSCOLUMNS", "SYSDATABASES"}, last) >= 0 Then cn = last
                        If cn IsNot Nothing AndAlso Cat(cn, "") IsNot Nothing Then
                            s = "(" & Cat(cn, If(db = "", Nothing, db)) & ")"
                            If j >= t.Count OrElse Not (t(j).Is("AS") OrElse t(j).K = "q"c OrElse (t(j).K = "i"c AndAlso Not NoAlias.Contains(t(j).U) AndAlso Not Starts.Contains(t(j).U))) Then s &= " AS " & Qi(ps(ps.Count - 1).T)
                        Else
                            ' A database-qualified name always uses schema main, whatever schema
                            ' was written.
                            If ps.Count > 2 Then ps.RemoveAt(1) : ps.Insert(1, New Tok("i"c, "main"))
                            If ps.Count = 2 AndAlso ps(0).U = "DBO" Then ps.RemoveAt(0)
                            s = String.Join(".", ps.Select(Function(p) If(p.K = "q"c OrElse p.T.StartsWith("#"), Qi(p.T), p.T)))
                        End If
                        i = j - 1
                    End If
            End Select
            sb.Append(" ").Append(s) : i += 1
        End While
        If pend.ContainsKey(0) Then sb.Append(" " & pend(0))
        Return sb.ToString().Trim()
    End Function

    Private Shared Function DateFmt(style As String) As String
        Select Case style
            Case "103" : Return "%d/%m/%Y"
            Case "101" : Return "%m/%d/%Y"
            Case "112" : Return "%Y%m%d"
            Case "23", "111" : Return If(style = "23", "%Y-%m-%d", "%Y/%m/%d")
            Case "120", "20" : Return "%Y-%m-%d %H:%M:%S"
            Case "108", "8" : Return "%H:%M:%S"
            Case "105" : Return "%d-%m-%Y"
        End Select
        Return Nothing
    End Function

    ' ---- the catalog SQL Server code reads, as DuckDB queries over the given database (Nothing: the current one) ----
    Private Const TN = "CASE WHEN data_type LIKE 'DECIMAL%' THEN 'decimal' WHEN data_type='INTEGER' THEN 'int' WHEN data_type='SMALLINT' THEN 'smallint' WHEN data_type IN ('UTINYINT','TINYINT') THEN 'tinyint' WHEN data_type='BIGINT' THEN 'bigint' WHEN data_type='BOOLEAN' THEN 'bit' WHEN data_type='DOUBLE' THEN 'float' WHEN data_type='FLOAT' THEN 'real' WHEN data_type LIKE 'TIMESTAMP%' THEN 'datetime' WHEN data_type='DATE' THEN 'date' WHEN data_type='BLOB' THEN 'image' WHEN data_type='UUID' THEN 'uniqueidentifier' ELSE 'varchar' END"
    Private Const XT = "CASE WHEN data_type LIKE 'DECIMAL%' THEN 106 WHEN data_type='INTEGER' THEN 56 WHEN data_type='SMALLINT' THEN 52 WHEN data_type IN ('UTINYINT','TINYINT') THEN 48 WHEN data_type='BIGINT' THEN 127 WHEN data_type='BOOLEAN' THEN 104 WHEN data_type='DOUBLE' THEN 62 WHEN data_type='FLOAT' THEN 59 WHEN data_type LIKE 'TIMESTAMP%' THEN 61 WHEN data_type='DATE' THEN 40 WHEN data_type='BLOB' THEN 34 WHEN data_type='UUID' THEN 36 ELSE 167 END"
    Private Const OID = "((hash(lower(name)) % 2000000000)::INTEGER + 1)"

    Friend Shared Function Cat(name As String, db As String) As String
        Dim w = "table_catalog = " & If(db Is Nothing, "current_database()", Q(db))
        Dim tb = " WHERE " & w & " AND table_schema = 'main' AND NOT starts_with(table_name, '__')"
        Dim procs = If(db Is Nothing, "__procs", Qi(db) & ".main.__procs")
        ' Every object reports the same fixed creation date and a hashed id, unlike SQL Server,
        ' which records real creation times and assigns ids.
        Dim objs = "SELECT name, " & OID & " AS id, xtype, xtype AS type, 1 AS uid, 0 AS parent_obj, TIMESTAMP '2020-01-01' AS crdate FROM (SELECT table_name AS name, CASE WHEN table_type = 'VIEW' THEN 'V' ELSE 'U' END AS xtype FROM information_schema.tables" & tb & " UNION ALL SELECT name, 'P' FROM " & procs & ") o"
        Dim sysob = "SELECT name, id AS object_id, type, CASE type WHEN 'U' THEN 'USER_TABLE' WHEN 'V' THEN 'VIEW' ELSE 'SQL_STORED_PROCEDURE' END AS type_desc, 1 AS schema_id, 0 AS parent_object_id, crdate AS create_date, crdate AS modify_date FROM (" & objs & ") s"
        Dim dbs = "SELECT database_name AS name, (row_number() OVER (ORDER BY database_name))::SMALLINT AS dbid, (row_number() OVER (ORDER BY database_name))::INTEGER AS database_id FROM duckdb_databases() WHERE database_name NOT IN ('memory', 'system', 'temp')"
        Select Case name
            Case "SYSOBJECTS" : Return objs
            Case "SYS.OBJECTS" : Return sysob
            Case "SYS.TABLES", "SYS.VIEWS", "SYS.PROCEDURES" : Return sysob & " WHERE type = '" & If(name = "SYS.TABLES", "U", If(name = "SYS.VIEWS", "V", "P")) & "'"
            Case "SYSDATABASES", "SYS.DATABASES" : Return dbs
            Case "SYSCOLUMNS", "SYS.COLUMNS"
                ' Lengths are a fixed 8000 for text and 8 for everything else, not the declared
                ' size SQL Server reports.
                Return "SELECT " & OID.Replace("name", "table_name") & " AS id, " & OID.Replace("name", "table_name") & " AS object_id, column_name AS name, " & XT & " AS xtype, " & XT & " AS xusertype, " & XT & " AS system_type_id, (CASE WHEN data_type = 'VARCHAR' THEN 8000 ELSE 8 END)::SMALLINT AS length, ordinal_position::SMALLINT AS colid, ordinal_position::INTEGER AS column_id, numeric_precision::UTINYINT AS xprec, numeric_scale::UTINYINT AS xscale, CASE WHEN is_nullable = 'YES' THEN 1 ELSE 0 END AS isnullable FROM information_schema.columns" & tb
            Case "INFORMATION_SCHEMA.COLUMNS"
                ' Every text column reports -1 as its maximum length instead of the declared
                ' length SQL Server reports.
                Return "SELECT table_catalog AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, table_name AS TABLE_NAME, column_name AS COLUMN_NAME, ordinal_position::INTEGER AS ORDINAL_POSITION, column_default AS COLUMN_DEFAULT, is_nullable AS IS_NULLABLE, " & TN & " AS DATA_TYPE, CASE WHEN data_type = 'VARCHAR' THEN -1 END AS CHARACTER_MAXIMUM_LENGTH, numeric_precision::UTINYINT AS NUMERIC_PRECISION, numeric_scale::INTEGER AS NUMERIC_SCALE FROM information_schema.columns" & tb
            Case "INFORMATION_SCHEMA.TABLES"
                Return "SELECT table_catalog AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, table_name AS TABLE_NAME, CASE WHEN table_type = 'VIEW' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE FROM information_schema.tables" & tb
            Case "INFORMATION_SCHEMA.TABLE_CONSTRAINTS"
                Return "SELECT constraint_catalog AS CONSTRAINT_CATALOG, 'dbo' AS CONSTRAINT_SCHEMA, constraint_name AS CONSTRAINT_NAME, table_catalog AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, table_name AS TABLE_NAME, constraint_type AS CONSTRAINT_TYPE FROM information_schema.table_constraints WHERE " & w & " AND constraint_type IN ('PRIMARY KEY', 'UNIQUE', 'FOREIGN KEY')"
            Case "INFORMATION_SCHEMA.KEY_COLUMN_USAGE"
                Return "SELECT constraint_catalog AS CONSTRAINT_CATALOG, 'dbo' AS CONSTRAINT_SCHEMA, constraint_name AS CONSTRAINT_NAME, table_catalog AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, table_name AS TABLE_NAME, column_name AS COLUMN_NAME, ordinal_position::INTEGER AS ORDINAL_POSITION FROM information_schema.key_column_usage WHERE " & w
        End Select
        Return Nothing
    End Function
End Class
