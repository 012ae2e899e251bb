' SQL Server stand-in (not the real server): TDS token writing (replies, result sets) and reading (RPC parameters).
Friend Class TdsWriter
    ' SQL_Latin1_General_CP1_CI_AS
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Public Shared ReadOnly Ansi As Encoding = GetAnsi()
    Public ReadOnly Ms As New MemoryStream, W As BinaryWriter
    Private LastDone As Long = -1

    Private Shared Function GetAnsi() As Encoding
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Return Encoding.GetEncoding(1252)
    End Function

    Public Sub New()
        W = New BinaryWriter(Ms)
    End Sub

    Public Sub B(x As Integer)
        W.Write(CByte(x))
    End Sub
    Public Sub U16(x As Integer)
        W.Write(CUShort(x))
    End Sub
    Public Sub I32(x As Integer)
        W.Write(x)
    End Sub
    Public Sub I64(x As Long)
        W.Write(x)
    End Sub
    Public Sub Bytes(b As Byte())
        W.Write(b)
    End Sub
    Public Sub BVar(s As String)
        B(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVar(s As String)
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub Env(type As Integer, newValue As String, oldValue As String)
        B(&HE3) : U16(3 + 2 * (newValue.Length + oldValue.Length)) : B(type) : BVar(newValue) : BVar(oldValue)
    End Sub

    ' ERROR (&HAA) or INFO (&HAB) token.
    Public Sub Err(token As Integer, number As Integer, state As Integer, severity As Integer, msg As String)
        Const Srv = "127.0.0.1"
        If msg.Length > 4000 Then msg = msg.Substring(0, 4000)
        B(token) : U16(14 + 2 * (msg.Length + Srv.Length)) : I32(number) : B(state) : B(severity)
        ' The server name is fixed as the loopback address, the procedure name is empty and the
        ' line number is always 1, whereas a real server reports its own name and the procedure
        ' and line the message came from.
        UsVar(msg) : BVar(Srv) : BVar("") : I32(1)
    End Sub

    Public Sub LoginAck()
        Const Prog = "Microsoft SQL Server"
        ' The TDS and program version bytes are fixed whatever the client asked for at login,
        ' unlike a real server, which answers with the TDS version it agreed on and its own build.
        B(&HAD) : U16(10 + 2 * Prog.Length) : B(1) : Bytes({&H74, 0, 0, 4}) : BVar(Prog) : Bytes({15, 0, 7, &HD0})
    End Sub

    ' DONE (&HFD), DONEPROC (&HFE) or DONEINPROC (&HFF); status 1 = more, 2 = error, &H10 = count, &H20 = attention.
    Public Sub Done(token As Integer, status As Integer, cmd As Integer, count As Long)
        B(token) : LastDone = Ms.Position : U16(status) : U16(cmd) : I64(count)
    End Sub

    ' Ends a reply: the last DONE loses its "more" bit, or a final DONE is added.
    Public Function Finish() As Byte()
        If LastDone >= 0 AndAlso LastDone + 12 = Ms.Length Then
            Ms.GetBuffer()(CInt(LastDone)) = Ms.GetBuffer()(CInt(LastDone)) And &HFE
        Else
            Done(&HFD, 0, 0, 0)
        End If
        Return Ms.ToArray()
    End Function

    Public Sub Results(cols As List(Of ColumnInfo), rows As List(Of Object()))
        Dim ws = cols.Select(Function(c, i) New Wire(c, rows, i)).ToArray()
        B(&H81) : U16(ws.Length)
        For Each c In ws
            c.Meta(Me)
        Next
        For Each row In rows
            B(&HD1)
            For i = 0 To ws.Length - 1
                ws(i).Value(Me, If(i < row.Length, row(i), Nothing))
            Next
        Next
    End Sub
End Class

' A result column as it goes on the wire: TDS type byte, length, precision/scale, PLP for (MAX).
Friend Class Wire
    Private ReadOnly Name As String, T, Len, Prec, Scl As Integer, Plp As Boolean

    Public Sub New(c As ColumnInfo, rows As List(Of Object()), i As Integer)
        Name = If(c.Name, "")
        If Name.Length > 128 Then Name = Name.Substring(0, 128)
        Select Case c.Kind
            Case SqlKind.Int : T = &H26 : Len = 4
            Case SqlKind.BigInt : T = &H26 : Len = 8
            Case SqlKind.SmallInt : T = &H26 : Len = 2
            Case SqlKind.TinyInt : T = &H26 : Len = 1
            Case SqlKind.Bit : T = &H68 : Len = 1
            Case SqlKind.Float : T = &H6D : Len = 8
            Case SqlKind.Real : T = &H6D : Len = 4
            Case SqlKind.Money : T = &H6E : Len = 8
            Case SqlKind.DateTime : T = &H6F : Len = 8
            Case SqlKind.Date : T = &H28
            Case SqlKind.UniqueIdentifier : T = &H24 : Len = 16
            Case SqlKind.Text : T = &H23
            Case SqlKind.NText : T = &H63
            Case SqlKind.Image : T = &H22
            Case SqlKind.Decimal
                T = &H6A : Prec = Math.Min(CInt(c.Precision), 38) : Scl = c.Scale
                If Prec = 0 Then
                    Prec = 38
                    For Each r In rows
                        If i < r.Length AndAlso TypeOf r(i) Is Decimal Then Scl = Math.Max(Scl, (Decimal.GetBits(r(i))(3) >> 16) And 255)
                    Next
                End If
                Scl = Math.Min(Scl, Math.Min(Prec, 28))
                Len = If(Prec <= 9, 5, If(Prec <= 19, 9, If(Prec <= 28, 13, 17)))
            Case Else
                Dim uni = c.Kind = SqlKind.NVarChar OrElse c.Kind = SqlKind.NChar
                T = If(c.Kind = SqlKind.VarBinary, &HA5, If(c.Kind = SqlKind.Char, &HAF, If(c.Kind = SqlKind.NChar, &HEF, If(uni, &HE7, &HA7))))
                ' The length is widened to fit the longest value in the rows, so the reported size
                ' can exceed the declared one, whereas a real server reports the column's declared
                ' type.
                Len = If(c.Length > 0, c.Length * If(uni, 2, 1), 8000)
                For Each r In rows
                    Dim v = If(i < r.Length, r(i), Nothing)
                    If TypeOf v Is Byte() Then
                        Len = Math.Max(Len, CType(v, Byte()).Length)
                    ElseIf TypeOf v Is String Then
                        Len = Math.Max(Len, CStr(v).Length * If(uni, 2, 1))
                    End If
                Next
                Plp = c.Length = -1 OrElse Len > 8000
                If Plp AndAlso (T = &HAF OrElse T = &HEF) Then T -= 8
        End Select
    End Sub

    Public Sub Meta(w As TdsWriter)
        ' User type is always 0 and flags always 1, so every column is reported nullable, even
        ' where a real server would mark it NOT NULL.
        w.I32(0) : w.U16(1) : w.B(T)
        Select Case T
            Case &H28
            Case &H6A : w.B(Len) : w.B(Prec) : w.B(Scl)
            Case &H23, &H63, &H22
                w.I32(&H7FFFFFFF)
                If T <> &H22 Then w.Bytes(TdsWriter.Collation)
                ' Every text, ntext and image column names the same one-part table "T", where a
                ' real server sends the actual table name.
                w.B(1) : w.UsVar("T")
            Case &HA7, &HAF, &HE7, &HEF, &HA5
                w.U16(If(Plp, &HFFFF, Len))
                ' Every character column gets the same fixed collation, whereas a real server
                ' sends each column's own.
                If T <> &HA5 Then w.Bytes(TdsWriter.Collation)
            Case Else : w.B(Len)
        End Select
        w.BVar(Name)
    End Sub

    Private Function Enc(v As Object) As Byte()
        If TypeOf v Is Byte() Then Return v
        Dim s = If(TypeOf v Is String, CStr(v), Convert.ToString(v, CultureInfo.InvariantCulture))
        Return If(T = &HE7 OrElse T = &HEF OrElse T = &H63, Encoding.Unicode.GetBytes(s), TdsWriter.Ansi.GetBytes(s))
    End Function

    Private Shared Function ToDate(v As Object) As Date
        If TypeOf v Is DateOnly Then Return CType(v, DateOnly).ToDateTime(TimeOnly.MinValue)
        If TypeOf v Is DateTimeOffset Then Return CType(v, DateTimeOffset).DateTime
        Return Convert.ToDateTime(v, CultureInfo.InvariantCulture)
    End Function

    Public Sub Value(w As TdsWriter, v As Object)
        If TypeOf v Is BigInteger Then v = CDec(CType(v, BigInteger))
        Dim nul = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case T
            Case &H23, &H63, &H22
                If nul Then w.B(0) : Return
                Dim b = Enc(v)
                ' The 16-byte text pointer and the 8-byte timestamp are zero-filled, where a real
                ' server sends a valid pointer for each value.
                w.B(16) : w.Bytes(New Byte(23) {}) : w.I32(b.Length) : w.Bytes(b)
            Case &HA7, &HAF, &HE7, &HEF, &HA5
                If Plp Then
                    If nul Then w.I64(-1) : Return
                    Dim b = Enc(v)
                    w.I64(b.Length)
                    If b.Length > 0 Then w.I32(b.Length) : w.Bytes(b)
                    w.I32(0)
                Else
                    If nul Then w.U16(&HFFFF) : Return
                    Dim b = Enc(v)
                    w.U16(b.Length) : w.Bytes(b)
                End If
            Case Else
                If nul Then w.B(0) : Return
                w.B(If(T = &H28, 3, Len))
                Select Case T
                    Case &H26
                        Select Case Len
                            Case 1 : w.B(Convert.ToByte(v))
                            Case 2 : w.W.Write(Convert.ToInt16(v))
                            Case 4 : w.I32(Convert.ToInt32(v))
                            Case Else : w.I64(Convert.ToInt64(v))
                        End Select
                    Case &H68 : w.B(If(Convert.ToBoolean(v), 1, 0))
                    Case &H6D : If Len = 4 Then w.W.Write(Convert.ToSingle(v)) Else w.W.Write(Convert.ToDouble(v))
                    Case &H6E
                        Dim m = CLng(Decimal.Round(Convert.ToDecimal(v) * 10000D))
                        w.I32(CInt(m >> 32)) : w.W.Write(CUInt(m And &HFFFFFFFFL))
                    Case &H6F
                        Dim d = ToDate(v), days = CInt((d.Date - #1/1/1900#).TotalDays)
                        Dim tk = CLng(Math.Round(d.TimeOfDay.Ticks * 3 / 100000.0))
                        If tk >= 25920000 Then days += 1 : tk = 0
                        w.I32(days) : w.W.Write(CUInt(tk))
                    Case &H28
                        Dim days = (ToDate(v).Date - Date.MinValue).Days
                        w.B(days And 255) : w.B((days >> 8) And 255) : w.B(days >> 16)
                    Case &H24 : w.Bytes(If(TypeOf v Is Guid, CType(v, Guid), Guid.Parse(CStr(v))).ToByteArray())
                    Case &H6A
                        Dim d = Decimal.Round(Convert.ToDecimal(v), Scl)
                        Dim mag = BigInteger.Parse(Math.Abs(d).ToString("F" & Scl, CultureInfo.InvariantCulture).Replace(".", "")).ToByteArray()
                        w.B(If(d < 0, 0, 1))
                        For k = 0 To Len - 2
                            w.B(If(k < mag.Length, mag(k), 0))
                        Next
                End Select
        End Select
    End Sub
End Class

Friend Class TdsReader
    Public ReadOnly Buf As Byte()
    Public Pos As Integer

    Public Sub New(b As Byte(), p As Integer)
        Buf = b : Pos = p
    End Sub
    Public Function U8() As Integer
        Pos += 1 : Return Buf(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(Buf, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(Buf, Pos - 4)
    End Function
    Public Function Bytes(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Array.Copy(Buf, Pos, b, 0, n) : Pos += n
        Return b
    End Function
    Public Function Str(chars As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(chars * 2))
    End Function

    ' One RPC parameter: name, status, TYPE_INFO and value.
    Public Function Param() As SqlParam
        Dim ci As New ColumnInfo, p As New SqlParam With {.Type = ci}
        p.Name = Str(U8()) : ci.Name = p.Name
        ' The status byte, whose low bit marks an output parameter, is read and discarded here; a
        ' real server keeps it to send output values back.
        U8()
        Dim t = U8(), n = 0, form = 0 ' 0 byte length, 1 ushort length, 2 int length, 3 PLP
        Select Case t
            Case &H26 : n = U8() : ci.Kind = If(n = 1, SqlKind.TinyInt, If(n = 2, SqlKind.SmallInt, If(n = 4, SqlKind.Int, SqlKind.BigInt)))
            Case &H68 : U8() : ci.Kind = SqlKind.Bit
            Case &H6A, &H6C : U8() : ci.Precision = U8() : ci.Scale = U8() : ci.Kind = SqlKind.Decimal
            Case &H6D : ci.Kind = If(U8() = 4, SqlKind.Real, SqlKind.Float)
            Case &H6E : U8() : ci.Kind = SqlKind.Money
            Case &H6F : U8() : ci.Kind = SqlKind.DateTime
            Case &H28 : ci.Kind = SqlKind.Date
            Case &H2A : ci.Scale = U8() : ci.Kind = SqlKind.DateTime
            Case &H24 : U8() : ci.Kind = SqlKind.UniqueIdentifier
            Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD
                n = U16()
                ' The collation bytes are skipped and ANSI values decode with code page 1252
                ' whatever collation was sent, where a real server honours the sent collation.
                If t <> &HA5 AndAlso t <> &HAD Then Pos += 5
                ci.Kind = If(t = &HA7, SqlKind.VarChar, If(t = &HAF, SqlKind.Char, If(t = &HE7, SqlKind.NVarChar, If(t = &HEF, SqlKind.NChar, SqlKind.VarBinary))))
                ci.Length = If(n = &HFFFF, -1, If(t = &HE7 OrElse t = &HEF, n \ 2, n))
                form = If(n = &HFFFF, 3, 1)
            Case &H23, &H63, &H22
                I32()
                If t <> &H22 Then Pos += 5
                ci.Kind = If(t = &H23, SqlKind.Text, If(t = &H63, SqlKind.NText, SqlKind.Image))
                ci.Length = -1 : form = 2
            Case Else
                ' Types outside the cases above, such as time, datetimeoffset, xml or table-valued
                ' parameters, are rejected here although a real server accepts them.
                Throw New SqlServerError(8016, "The stand-in does not support the type (0x" & t.ToString("X2") & ") of parameter " & p.Name & ".")
        End Select
        Dim raw As Byte() = Nothing
        Select Case form
            Case 0 : n = U8() : If n > 0 Then raw = Bytes(n)
            Case 1 : n = U16() : If n <> &HFFFF Then raw = Bytes(n)
            Case 2 : n = I32() : If n <> -1 Then raw = Bytes(n)
            Case 3
                Pos += 8
                If BitConverter.ToInt64(Buf, Pos - 8) <> -1 Then
                    Dim ms As New MemoryStream
                    Do
                        n = I32()
                        If n = 0 Then Exit Do
                        ms.Write(Buf, Pos, n) : Pos += n
                    Loop
                    raw = ms.ToArray()
                End If
        End Select
        p.Value = If(raw Is Nothing, DBNull.Value, Decode(t, raw, ci.Scale))
        Return p
    End Function

    Private Shared Function U24(b As Byte(), o As Integer) As Integer
        Return CInt(b(o)) Or (CInt(b(o + 1)) << 8) Or (CInt(b(o + 2)) << 16)
    End Function

    Private Shared Function Decode(t As Integer, b As Byte(), scale As Integer) As Object
        Select Case t
            Case &H26
                Select Case b.Length
                    Case 1 : Return b(0)
                    Case 2 : Return BitConverter.ToInt16(b, 0)
                    Case 4 : Return BitConverter.ToInt32(b, 0)
                    Case Else : Return BitConverter.ToInt64(b, 0)
                End Select
            Case &H68 : Return b(0) <> 0
            Case &H6A, &H6C
                Dim m(11) As Byte
                Array.Copy(b, 1, m, 0, Math.Min(12, b.Length - 1))
                Return New Decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), b(0) = 0, CByte(scale))
            Case &H6D : If b.Length = 4 Then Return BitConverter.ToSingle(b, 0) Else Return BitConverter.ToDouble(b, 0)
            Case &H6E
                If b.Length = 4 Then Return BitConverter.ToInt32(b, 0) / 10000D
                Return ((CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000D
            Case &H6F
                If b.Length = 4 Then Return #1/1/1900#.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                Return #1/1/1900#.AddDays(BitConverter.ToInt32(b, 0)).AddTicks(CLng(Math.Round(BitConverter.ToUInt32(b, 4) * 100000.0 / 3)))
            Case &H28 : Return Date.MinValue.AddDays(U24(b, 0))
            Case &H2A
                Dim tl = b.Length - 3, tm As Long = 0
                For k = tl - 1 To 0 Step -1
                    tm = (tm << 8) Or b(k)
                Next
                Return Date.MinValue.AddDays(U24(b, tl)).AddTicks(tm * CLng(10 ^ (7 - scale)))
            Case &H24 : Return New Guid(b)
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(b)
            Case &HA7, &HAF, &H23 : Return TdsWriter.Ansi.GetString(b)
            Case Else : Return b
        End Select
    End Function
End Class
