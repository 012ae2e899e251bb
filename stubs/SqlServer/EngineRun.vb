' SQL Server stand-in (not the real server): the T-SQL statements and control flow, run on DuckDB.
Partial Public Class Session
    Private Sub Run(l As List(Of Stm))
        For Each s In l
            ExecOne(s)
            If Flow <> 0 Then Exit For
        Next
    End Sub

    Private Shared Function Tk(text As String) As Tok
        Return New Tok(If(Char.IsLetter(text(0)), "i"c, "o"c), text)
    End Function

    Private Sub ExecOne(s As Stm)
        Dim t = New List(Of Tok)(s.T)
        Select Case s.Kind
            Case "BLOCK" : Run(s.A)
            Case "IF"
                If Cond(t) Then
                    Run(s.A)
                ElseIf s.B IsNot Nothing Then
                    Run(s.B)
                End If
            Case "WHILE"
                Dim guard = 0
                While Cond(t)
                    Run(s.A)
                    If Flow = 2 Then Flow = 0
                    If Flow = 1 Then Flow = 0 : Exit While
                    If Flow <> 0 Then Exit While
                    guard += 1
                    ' Caps a loop at 1,000,000 passes and then throws error 50000; SQL Server has
                    ' no such cap and lets a WHILE loop run for as long as its condition holds.
                    If guard > 1000000 Then Throw New SqlServerError(50000, "WHILE loop limit reached.")
                End While
            Case "BREAK" : Flow = 1
            Case "CONTINUE" : Flow = 2
            ' RETURN ignores any value expression after it and only stops the current batch or
            ' procedure; in SQL Server, RETURN with an integer sets the procedure's return status.
            Case "RETURN" : Flow = 3
            Case "GO"
            Case "DECLARE" : Declare_(t)
            Case "SET" : Set_(t)
            Case "SELECT" : Select_(t)
            Case "INSERT" : Insert_(t)
            Case "UPDATE" : Update_(t)
            Case "DELETE"
                If Not Nxt(t, 1, "FROM") Then t.Insert(1, Tk("FROM"))
                Count(NonQ(Rw(t)))
            Case "MERGE" : Merge_(t)
            Case "CREATE" : Create_(t)
            Case "ALTER" : Alter_(t)
            Case "DROP" : Drop_(t)
            Case "TRUNCATE"
                Dim nm = Rw(Rng(t, 2))
                ' TRUNCATE runs as a DELETE and then restarts the identity at 1; SQL Server
                ' restarts it at the seed given in the column's IDENTITY definition, which need
                ' not be 1.
                NonQ("DELETE FROM " & nm) : Reseed(nm, True)
            Case "USE" : Use(If(t.Count > 1, t(1).T, ""), 911)
            Case "PRINT"
                Dim v = Scalar(Rng(t, 1))
                Out.Add(New BatchItem With {.Message = If(IsDBNull(v), "", v.ToString())})
            Case "RAISERROR"
                Dim a = SplitTop(Rng(t, 2, Close(t, 1)))
                ' Only the message argument is used, and it always throws error 50000; SQL Server
                ' takes severity and state into account, and a severity of 10 or lower only prints
                ' a message without raising an error.
                Throw New SqlServerError(50000, CStr(Scalar(a(0))))
            Case "EXEC" : Exec_(t)
            Case "OPEN"
                Dim c = Curs(t(1).T)
                c(1) = Query(Rw(DirectCast(c(0), List(Of Tok)))).Rows : c(2) = 0
            Case "FETCH"
                Dim j = 1
                If Nxt(t, j, "NEXT") Then j += 1
                If Nxt(t, j, "FROM") Then j += 1
                Dim c = Curs(t(j).T), rows = DirectCast(c(1), List(Of Object())), p = CInt(c(2))
                If p < rows.Count Then
                    Dim x = FindTop(t, j, "INTO"), vs = SplitTop(Rng(t, x + 1))
                    For m = 0 To vs.Count - 1
                        Assign(vs(m)(0).T, rows(p)(m))
                    Next
                    c(2) = p + 1 : Fetch = 0
                Else
                    Fetch = -1
                End If
            Case "CLOSE" : Curs(t(1).T)(1) = New List(Of Object())
            Case "DEALLOCATE" : Curs.Remove(t(1).T)
            Case "BEGIN"
                If TranCnt = 0 Then NonQ("BEGIN TRANSACTION")
                TranCnt += 1
            Case "COMMIT"
                ' COMMIT with no open transaction does nothing here, while SQL Server raises error
                ' 3902.
                If TranCnt = 1 Then NonQ("COMMIT")
                If TranCnt > 0 Then TranCnt -= 1
            Case "ROLLBACK"
                ' ROLLBACK with no open transaction is silent here, while SQL Server raises error
                ' 3903.
                If TranCnt > 0 Then NonQ("ROLLBACK")
                TranCnt = 0
            Case Else
                Throw New SqlServerError(102, "Incorrect syntax near '" & If(t.Count > 0, t(0).T, "") & "'.")
        End Select
    End Sub

    Private Sub Assign(name As String, v As Object)
        If Not Vars.ContainsKey(name) Then Throw New SqlServerError(137, "Must declare the scalar variable """ & name & """.")
        If Vars(name).Ty = "VARCHAR" AndAlso v IsNot Nothing AndAlso Not IsDBNull(v) Then v = Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
        Vars(name).Value = If(v, DBNull.Value)
    End Sub

    Private Sub Declare_(t As List(Of Tok))
        If t.Count > 2 AndAlso t(1).K <> "v"c AndAlso Nxt(t, 2, "CURSOR") Then
            Dim f = FindTop(t, 2, "FOR")
            Curs(t(1).T) = New Object() {Rng(t, f + 1), New List(Of Object()), 0}
            Return
        End If
        For Each d In SplitTop(Rng(t, 1))
            Dim j = 1
            If Nxt(d, j, "AS") Then j += 1
            Dim ty = MapType(d, j)
            Vars(d(0).T) = New VarV With {.Value = DBNull.Value, .Ty = ty}
            If j < d.Count AndAlso d(j).T = "=" Then Vars(d(0).T).Value = Scalar(Rng(d, j + 1), ty)
        Next
    End Sub

    Private Sub Set_(t As List(Of Tok))
        If t.Count < 2 Then Return
        If t(1).K = "v"c Then
            Dim nm = t(1).T, op = t(2).T, e = Rng(t, 3)
            If Not Vars.ContainsKey(nm) Then Throw New SqlServerError(137, "Must declare the scalar variable """ & nm & """.")
            If op.Length = 2 Then e.InsertRange(0, {t(1), Tk(op.Substring(0, 1)), Tk("(")}) : e.Add(Tk(")"))
            Vars(nm).Value = Scalar(e, Vars(nm).Ty)
        ElseIf t(1).Is("NOCOUNT") Then
            NoCnt = t(2).Is("ON")
        ElseIf t(1).Is("IDENTITY_INSERT") Then
            Dim nm = Rw(Rng(t, 2, t.Count - 1))
            If t(t.Count - 1).Is("ON") Then
                IdIns.Add(nm)
            ElseIf IdIns.Remove(nm) Then
                Reseed(nm, False)
            End If
        End If
    End Sub

    Private Sub Select_(t As List(Of Tok))
        Dim j = 1
        If Nxt(t, j, "DISTINCT", "ALL") Then j += 1
        If Nxt(t, j, "TOP") Then j = If(t(j + 1).T = "(", Close(t, j + 1) + 1, j + 2)
        If j + 1 < t.Count AndAlso t(j).K = "v"c AndAlso t(j + 1).T = "=" Then
            Dim f = FindTop(t, j, "FROM"), items = SplitTop(Rng(t, j, If(f < 0, t.Count, f)))
            Dim q = Rng(t, 0, j)
            For m = 0 To items.Count - 1
                If m > 0 Then q.Add(Tk(","))
                q.AddRange(Rng(items(m), 2))
            Next
            If f >= 0 Then q.AddRange(Rng(t, f))
            Dim r = Query(Rw(q))
            For Each row In r.Rows
                For m = 0 To items.Count - 1 : Assign(items(m)(0).T, row(m)) : Next
            Next
            RowCnt = r.Rows.Count
            Return
        End If
        Dim x = FindTop(t, 1, "INTO")
        If x > 0 Then
            Dim f = FindTop(t, x, "FROM"), nm = Rw(Rng(t, x + 1, If(f < 0, t.Count, f)))
            Dim q = Rng(t, 0, x)
            If f >= 0 Then q.AddRange(Rng(t, f))
            NonQ("CREATE " & If(nm.StartsWith("""#"), "TEMP ", "") & "TABLE " & nm & " AS " & Rw(q))
            ColK = Nothing
            Count(CInt(Query("SELECT count(*) FROM " & nm).Rows(0)(0)))
            Return
        End If
        Dim it = Query(Rw(t))
        RowCnt = it.Rows.Count
        Out.Add(it)
    End Sub

    ' Column names and DuckDB types of a table, in order.
    Private Function Cols(table As String) As List(Of Object())
        Dim parts = table.Replace("""", "").Split("."c), nm = parts(parts.Length - 1), db = If(parts.Length > 2, Q(parts(0)), "current_database()")
        Return Query("SELECT column_name, data_type, column_default FROM information_schema.columns WHERE table_catalog = " & db & " AND table_name = " & Q(nm) & " ORDER BY ordinal_position").Rows
    End Function

    Private Sub Insert_(t As List(Of Tok))
        If Not Nxt(t, 1, "INTO") Then t.Insert(1, Tk("INTO"))
        Dim j = 2
        While j + 1 < t.Count AndAlso t(j + 1).T = "." : j += 2 : End While
        Dim nm = Rw(Rng(t, 2, j + 1)), v = FindTop(t, j + 1, "VALUES")
        If v > 0 AndAlso Rng(t, v).Any(Function(x) (x.K = "s"c AndAlso x.T = "") OrElse (x.K = "v"c AndAlso Vars.ContainsKey(x.T) AndAlso TypeOf Vars(x.T).Value Is String AndAlso CStr(Vars(x.T).Value) = "")) Then
            Dim all = Cols(nm), names As List(Of String)
            If t(j + 1).T = "(" Then names = SplitTop(Rng(t, j + 2, Close(t, j + 1))).Select(Function(c) c(0).T).ToList() Else names = all.Select(Function(c) CStr(c(0))).ToList()
            Dim p = v + 1
            While p < t.Count AndAlso t(p).T = "("
                Dim e = Close(t, p), vals = SplitTop(Rng(t, p + 1, e)), pos = p + 1
                For m = 0 To vals.Count - 1
                    Dim one = vals(m)
                    If one.Count = 1 AndAlso m < names.Count Then
                        Dim cn = names(m), x = one(0), emp = (x.K = "s"c AndAlso x.T = "") OrElse (x.K = "v"c AndAlso Vars.ContainsKey(x.T) AndAlso TypeOf Vars(x.T).Value Is String AndAlso CStr(Vars(x.T).Value) = "")
                        Dim c = all.FirstOrDefault(Function(a) String.Equals(CStr(a(0)), cn, StringComparison.OrdinalIgnoreCase))
                        If emp AndAlso c IsNot Nothing AndAlso CStr(c(1)) <> "VARCHAR" AndAlso CStr(c(1)) <> "BLOB" Then t(pos) = New Tok("n"c, "0")
                    End If
                    pos += one.Count + 1
                Next
                p = e + 1
                If p < t.Count AndAlso t(p).T = "," Then p += 1
            End While
        End If
        Count(NonQ(Rw(t)))
        If IdIns.Contains(nm) Then Reseed(nm, False)
        If Src.IndexOf("IDENTITY", StringComparison.OrdinalIgnoreCase) >= 0 Then
            Dim sq = IdentSeq(nm)
            Try
                If sq IsNot Nothing Then LastId = Query("SELECT currval(" & Q(sq(1)) & ")").Rows(0)(0)
            Catch
            End Try
        End If
    End Sub

    ' Drops "al." before each assigned column of a SET list starting at t(i), up to the index stop.
    Private Shared Sub StripSet(t As List(Of Tok), i As Integer, stopAt As Integer)
        Dim d = 0, start = True, j = i
        While j < Math.Min(stopAt, t.Count)
            Dim k = t(j)
            If start AndAlso j + 2 < t.Count AndAlso t(j + 1).T = "." AndAlso (t(j + 2).K = "i"c OrElse t(j + 2).K = "q"c) AndAlso j + 3 < t.Count AndAlso t(j + 3).T = "=" Then
                t.RemoveRange(j, 2) : stopAt -= 2 : k = t(j)
            End If
            start = False
            If k.T = "(" Then d += 1
            If k.T = ")" Then d -= 1
            If d = 0 AndAlso k.T = "," AndAlso k.K = "o"c Then start = True
            j += 1
        End While
    End Sub

    Private Sub Update_(t As List(Of Tok))
        Dim st = FindTop(t, 1, "SET"), f = FindTop(t, st, "FROM"), w = FindTop(t, st, "WHERE")
        If f > 0 AndAlso w > 0 AndAlso w < f Then f = -1
        StripSet(t, st + 1, If(f > 0, f, If(w > 0, w, t.Count)))
        st = FindTop(t, 1, "SET") : f = FindTop(t, st, "FROM") : w = FindTop(t, st, "WHERE")
        If f > 0 AndAlso w > 0 AndAlso w < f Then f = -1
        If f > 0 Then
            Dim target = t(1).T, fr = Rng(t, f + 1, If(w > 0, w, t.Count)), wh = If(w > 0, Rng(t, w + 1), New List(Of Tok))
            ' first FROM item: name [AS] al
            Dim e = 0
            While e + 1 < fr.Count AndAlso fr(e + 1).T = "." : e += 2 : End While
            Dim tblEnd = e + 1, al As Tok = Nothing
            If Nxt(fr, tblEnd, "AS") Then tblEnd += 1
            If tblEnd < fr.Count AndAlso (fr(tblEnd).K = "q"c OrElse (fr(tblEnd).K = "i"c AndAlso Not NoAlias.Contains(fr(tblEnd).U))) Then al = fr(tblEnd) : tblEnd += 1
            If Nxt(fr, tblEnd, "WITH") AndAlso tblEnd + 1 < fr.Count AndAlso fr(tblEnd + 1).T = "(" Then tblEnd = Close(fr, tblEnd + 1) + 1
            Dim matches = (al IsNot Nothing AndAlso al.T.Equals(target, StringComparison.OrdinalIgnoreCase)) OrElse (fr(e).T.Equals(target, StringComparison.OrdinalIgnoreCase))
            If matches Then
                Dim q As New List(Of Tok) From {t(0)}
                q.AddRange(Rng(fr, 0, e + 1))
                If al IsNot Nothing Then q.Add(Tk("AS")) : q.Add(al)
                q.AddRange(Rng(t, st, f))
                Dim rest = Rng(fr, tblEnd), extra As New List(Of Tok)
                If Nxt(rest, 0, "INNER") Then rest.RemoveAt(0)
                If Nxt(rest, 0, "JOIN") Then
                    rest.RemoveAt(0)
                    Dim o = FindTop(rest, 0, "ON"), nj = FindTop(rest, o, "JOIN", "INNER", "LEFT", "RIGHT", "CROSS")
                    extra = Rng(rest, o + 1, If(nj < 0, rest.Count, nj))
                    rest = Rng(rest, 0, o).Concat(If(nj < 0, New List(Of Tok), Rng(rest, nj))).ToList()
                ElseIf rest.Count > 0 AndAlso rest(0).T = "," Then
                    rest.RemoveAt(0)
                End If
                If rest.Count > 0 Then q.Add(Tk("FROM")) : q.AddRange(rest)
                If extra.Count > 0 OrElse wh.Count > 0 Then
                    q.Add(Tk("WHERE"))
                    If extra.Count > 0 Then q.Add(Tk("(")) : q.AddRange(extra) : q.Add(Tk(")"))
                    If extra.Count > 0 AndAlso wh.Count > 0 Then q.Add(Tk("AND"))
                    If wh.Count > 0 Then q.Add(Tk("(")) : q.AddRange(wh) : q.Add(Tk(")"))
                End If
                t = q
            End If
        End If
        Count(NonQ(Rw(t)))
    End Sub

    Private Sub Merge_(t As List(Of Tok))
        If Not Nxt(t, 1, "INTO") Then t.Insert(1, Tk("INTO"))
        Dim j = 0
        While j < t.Count - 1
            If t(j).Is("UPDATE") AndAlso t(j + 1).Is("SET") Then
                Dim w = FindTop(t, j + 2, "WHEN")
                StripSet(t, j + 2, If(w < 0, t.Count, w))
            End If
            j += 1
        End While
        Count(NonQ(Rw(t)))
    End Sub

    Private Sub Create_(t As List(Of Tok))
        ColK = Nothing
        If Nxt(t, 1, "DATABASE") Then
            Dim nm = t(2).T
            If DbName(nm) IsNot Nothing Then Throw New SqlServerError(1801, "Database '" & nm & "' already exists. Choose a different database name.")
            SyncLock Lk
                Attach(nm)
            End SyncLock
        ElseIf Nxt(t, 1, "TABLE") Then
            CreateTable(t)
        ElseIf Nxt(t, 1, "PROCEDURE", "PROC") Then
            Dim j = 2
            While j + 1 < t.Count AndAlso t(j + 1).T = "." : j += 2 : End While
            Dim nm = t(j).T, body = Src.Substring(t(0).P)
            NonQ("INSERT INTO __procs VALUES (" & Q(nm) & ", " & Q(body) & ")")
        Else
            ' The CLUSTERED and NONCLUSTERED keywords are dropped, so any index is created without
            ' the clustered or nonclustered storage SQL Server would give it.
            Dim q = t.Where(Function(x) Not x.Is("CLUSTERED", "NONCLUSTERED")).ToList()
            NonQ(Rw(q))
        End If
    End Sub

    Private Sub CreateTable(t As List(Of Tok))
        Dim p = FindTop(t, 2, "("), e = Close(t, p), nm = Rw(Rng(t, 2, p))
        Dim parts = nm.Trim().Replace("""", "").Split("."c), dbn = If(parts.Length > 2, parts(0), Db), tb = parts(parts.Length - 1)
        Dim defs As New List(Of String), pre As New List(Of String)
        For Each d In SplitTop(Rng(t, p + 1, e))
            If d.Count = 0 Then Continue For
            Dim j = 0
            If d(0).Is("CONSTRAINT") Then j = 2
            If Nxt(d, j, "PRIMARY", "UNIQUE") Then
                Dim o = FindTop(d, j, "(")
                defs.Add(If(d(j).Is("PRIMARY"), "PRIMARY KEY (", "UNIQUE (") & String.Join(", ", SplitTop(Rng(d, o + 1, Close(d, o))).Select(Function(c) Qi(c(0).T))) & ")")
                Continue For
            End If
            ' Table-level FOREIGN KEY, CHECK and INDEX clauses are skipped, so none of them is
            ' created or enforced, unlike SQL Server, which enforces them.
            If Nxt(d, j, "FOREIGN", "CHECK", "INDEX") Then Continue For
            j = 1
            Dim sb As New Text.StringBuilder(Qi(d(0).T) & " " & MapType(d, j))
            While j < d.Count
                Dim k = d(j)
                If k.Is("IDENTITY") Then
                    Dim s0 = "1"
                    ' Only the seed of IDENTITY(seed, increment) is read, and the sequence always
                    ' steps by 1; SQL Server applies the given increment.
                    If j + 1 < d.Count AndAlso d(j + 1).T = "(" Then s0 = d(j + 2).T : j = Close(d, j + 1)
                    Dim sq = Qi(dbn) & ".main." & Qi("__id_" & tb & "_" & DateTime.UtcNow.Ticks)
                    pre.Add("CREATE SEQUENCE " & sq & " START " & s0)
                    sb.Append(" DEFAULT nextval(" & Q(sq.Replace("""", "")) & ")")
                ElseIf k.Is("PRIMARY") Then
                    sb.Append(" PRIMARY KEY") : j += 1
                ElseIf k.Is("NOT") Then
                    sb.Append(" NOT NULL") : j += 1
                ElseIf k.Is("UNIQUE") Then
                    sb.Append(" UNIQUE")
                ElseIf k.Is("CONSTRAINT", "COLLATE") Then
                    j += 1
                ElseIf k.Is("DEFAULT") Then
                    Dim x = j + 1
                    While x < d.Count AndAlso Not d(x).Is("NOT", "NULL", "PRIMARY", "CONSTRAINT", "IDENTITY", "UNIQUE", "CHECK", "COLLATE", "REFERENCES")
                        If d(x).T = "(" Then x = Close(d, x)
                        x += 1
                    End While
                    sb.Append(" DEFAULT (" & Rw(Rng(d, j + 1, x)) & ")") : j = x - 1
                ElseIf k.Is("CHECK", "REFERENCES") Then
                    j += 1
                    If j + 1 < d.Count AndAlso d(j + 1).T = "(" Then j = Close(d, j + 1)
                    If j < d.Count AndAlso d(j).T = "(" Then j = Close(d, j)
                End If
                j += 1
            End While
            defs.Add(sb.ToString())
        Next
        For Each s In pre : NonQ(s) : Next
        NonQ("CREATE " & If(tb.StartsWith("#"), "TEMP ", "") & "TABLE " & nm & " (" & String.Join(", ", defs) & ")")
    End Sub

    Private Sub Alter_(t As List(Of Tok))
        ColK = Nothing
        If Not Nxt(t, 1, "TABLE") Then Throw New SqlServerError(102, "Incorrect syntax near 'ALTER'.")
        Dim j = 2
        While j + 1 < t.Count AndAlso t(j + 1).T = "." : j += 2 : End While
        Dim nm = Rw(Rng(t, 2, j + 1)), a = j + 1
        If Nxt(t, a, "WITH") Then a += 2
        If Nxt(t, a, "ADD") Then
            For Each d In SplitTop(Rng(t, a + 1))
                ' Constraint items in ALTER TABLE ADD are skipped, so they are not created,
                ' whereas SQL Server adds them.
                If d.Count = 0 OrElse d(0).Is("CONSTRAINT", "PRIMARY", "FOREIGN", "UNIQUE", "CHECK") Then Continue For
                Dim x = 1, ty = MapType(d, x), dflt As String = Nothing, notNull = False
                While x < d.Count
                    If d(x).Is("NOT") Then notNull = True
                    If d(x).Is("DEFAULT") Then
                        Dim y = x + 1
                        While y < d.Count AndAlso Not d(y).Is("NOT", "NULL", "CONSTRAINT", "PRIMARY", "UNIQUE")
                            If d(y).T = "(" Then y = Close(d, y)
                            y += 1
                        End While
                        dflt = Rw(Rng(d, x + 1, y)) : x = y - 1
                    End If
                    x += 1
                End While
                NonQ("ALTER TABLE " & nm & " ADD COLUMN " & Qi(d(0).T) & " " & ty & If(dflt Is Nothing, "", " DEFAULT (" & dflt & ")"))
                If notNull Then NonQ("ALTER TABLE " & nm & " ALTER COLUMN " & Qi(d(0).T) & " SET NOT NULL")
            Next
        ElseIf Nxt(t, a, "ALTER") Then
            Dim c = t(a + 2).T, x = a + 3, ty = MapType(t, x)
            Dim cur = Cols(nm).FirstOrDefault(Function(r) String.Equals(CStr(r(0)), c, StringComparison.OrdinalIgnoreCase))
            If cur IsNot Nothing AndAlso CStr(cur(1)) <> ty Then NonQ("ALTER TABLE " & nm & " ALTER COLUMN " & Qi(c) & " SET DATA TYPE " & ty)
            If Nxt(t, x, "NOT") Then NonQ("ALTER TABLE " & nm & " ALTER COLUMN " & Qi(c) & " SET NOT NULL")
        ElseIf Nxt(t, a, "DROP") AndAlso Nxt(t, a + 1, "COLUMN") Then
            For Each c In SplitTop(Rng(t, a + 2)) : NonQ("ALTER TABLE " & nm & " DROP COLUMN " & Qi(c(0).T)) : Next
        End If
    End Sub

    Private Sub Drop_(t As List(Of Tok))
        ColK = Nothing
        Dim j = 2, ifx = Nxt(t, 2, "IF")
        If ifx Then j = 4
        For Each n In SplitTop(Rng(t, j))
            Dim nm = Rw(n)
            If t(1).Is("PROCEDURE", "PROC") Then
                If NonQ("DELETE FROM __procs WHERE name = " & Q(n(n.Count - 1).T)) = 0 AndAlso Not ifx Then Throw New SqlServerError(3701, "Cannot drop the procedure '" & n(n.Count - 1).T & "', because it does not exist or you do not have permission.")
            ElseIf t(1).Is("TABLE") Then
                Dim sq = IdentSeq(nm)
                NonQ("DROP TABLE " & If(ifx, "IF EXISTS ", "") & nm)
                If sq IsNot Nothing Then NonQ("DROP SEQUENCE IF EXISTS " & sq(1))
            Else
                NonQ("DROP " & t(1).U & " " & If(ifx, "IF EXISTS ", "") & nm)
            End If
        Next
    End Sub

    ' The identity column of a table and its sequence: {column, sequence} or Nothing.
    Private Function IdentSeq(nm As String) As String()
        Try
            For Each c In Cols(nm)
                Dim df = If(IsDBNull(c(2)), "", CStr(c(2)))
                If df.StartsWith("nextval(") Then Return {CStr(c(0)), df.Substring(9, df.Length - 11)}
            Next
        Catch
        End Try
        Return Nothing
    End Function

    ' Restarts a table's identity after the highest value (or at 1), as SQL Server does after explicit values or TRUNCATE.
    Private Sub Reseed(nm As String, fromOne As Boolean)
        Dim sq = IdentSeq(nm)
        If sq Is Nothing Then Return
        Dim nx = If(fromOne, 1L, CLng(Query("SELECT coalesce(max(" & Qi(sq(0)) & "), 0) + 1 FROM " & nm).Rows(0)(0)))
        Dim ns = sq(1).Substring(0, sq(1).LastIndexOf("_"c) + 1) & DateTime.UtcNow.Ticks
        NonQ("CREATE SEQUENCE " & ns & " START " & nx)
        NonQ("ALTER TABLE " & nm & " ALTER COLUMN " & Qi(sq(0)) & " SET DEFAULT nextval(" & Q(ns) & ")")
        NonQ("DROP SEQUENCE IF EXISTS " & sq(1))
    End Sub

    Private Sub Exec_(t As List(Of Tok))
        Dim j = 1, ret As String = Nothing
        If j + 1 < t.Count AndAlso t(j).K = "v"c AndAlso t(j + 1).T = "=" Then ret = t(j).T : j += 2
        Dim e = j
        While e + 1 < t.Count AndAlso t(e + 1).T = "." : e += 2 : End While
        Dim pn = t(e).T, r = Query("SELECT body FROM __procs WHERE name = " & Q(pn))
        If r.Rows.Count = 0 Then Throw New SqlServerError(2812, "Could not find stored procedure '" & pn & "'.")
        Dim args = If(e + 1 < t.Count, SplitTop(Rng(t, e + 1)), New List(Of List(Of Tok)))
        ' the procedure's parameters and body
        Dim pt = Lex(CStr(r.Rows(0)(0))), i = 2
        While i + 1 < pt.Count AndAlso pt(i + 1).T = "." : i += 2 : End While
        i += 1
        Dim ps As New List(Of Object())
        While i < pt.Count AndAlso Not pt(i).Is("AS", "WITH")
            If pt(i).K = "v"c Then
                Dim nm = pt(i).T : i += 1
                If Nxt(pt, i, "AS") Then i += 1
                Dim ty = MapType(pt, i), dv As Object = DBNull.Value, outp = False
                While i < pt.Count AndAlso Not pt(i).Is("AS", "WITH") AndAlso pt(i).T <> ","
                    If pt(i).T = "=" Then dv = If(pt(i + 1).K = "s"c, CObj(pt(i + 1).T), If(pt(i + 1).Is("NULL"), DBNull.Value, CObj(pt(i + 1).T))) : i += 1
                    If pt(i).Is("OUTPUT", "OUT") Then outp = True
                    i += 1
                End While
                ps.Add({nm, ty, dv, outp})
            Else
                i += 1
            End If
        End While
        While i < pt.Count AndAlso Not pt(i).Is("AS") : i += 1 : End While
        i += 1
        Dim body = ParseList(pt, i, False)
        Dim nv As New Dictionary(Of String, VarV)(StringComparer.OrdinalIgnoreCase), outs As New List(Of String())
        ' A parameter with no default that gets no argument stays NULL and the call goes ahead;
        ' SQL Server rejects such a call with error 201.
        For m = 0 To ps.Count - 1
            nv(CStr(ps(m)(0))) = New VarV With {.Value = ps(m)(2), .Ty = CStr(ps(m)(1))}
        Next
        For m = 0 To args.Count - 1
            Dim a = args(m)
            If a.Count = 0 Then Continue For
            Dim pnm = If(m < ps.Count, CStr(ps(m)(0)), Nothing)
            If a.Count > 2 AndAlso a(0).K = "v"c AndAlso a(1).T = "=" Then pnm = a(0).T : a = Rng(a, 2)
            Dim isOut = a(a.Count - 1).Is("OUTPUT", "OUT")
            If isOut Then a = Rng(a, 0, a.Count - 1)
            If pnm Is Nothing OrElse Not nv.ContainsKey(pnm) Then Throw New SqlServerError(8144, "Procedure or function " & pn & " has too many arguments specified.")
            If Not a(0).Is("DEFAULT") Then nv(pnm).Value = Scalar(a, nv(pnm).Ty)
            If isOut AndAlso a(0).K = "v"c Then outs.Add({pnm, a(0).T})
        Next
        Dim saved = Vars, savedNc = NoCnt
        Vars = nv
        Try
            Run(body)
        Finally
            Vars = saved : NoCnt = savedNc
            If Flow = 3 Then Flow = 0
        End Try
        For Each o In outs : Assign(o(1), nv(o(0)).Value) : Next
        ' The return variable always gets 0, whatever RETURN value the procedure body gives; SQL
        ' Server stores the value of the procedure's RETURN expression.
        If ret IsNot Nothing Then Assign(ret, 0)
    End Sub
End Class
