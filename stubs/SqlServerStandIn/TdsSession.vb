' Stand-in for SQL Server, used only to run and test cyleDor on this machine (no SQL Server here).
' This file serves one client connection in the TDS protocol that System.Data.SqlClient speaks:
' PRELOGIN (no encryption), LOGIN7, SQL batches and sp_executesql RPCs. Each statement goes, through
' TSql.Translate, to this connection's own PostgreSQL connection (autocommit), and the rows come back
' as TDS result sets with typed columns.

Public Class TdsSession
    Private Const DoneToken As Byte = &HFD, DoneProc As Byte = &HFE, DoneInProc As Byte = &HFF
    Private Const DoneMore = 1, DoneError = 2, DoneCount = &H10, DoneAttn = &H20
    ''' <summary>
    ''' This one collation is reported for the database and for every string column, whatever
    ''' PostgreSQL holds. SQL Server reports each database's and each column's own collation.
    ''' </summary>
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, 0, &H34} ' SQL_Latin1_General_CP1_CI_AS
    Private Shared ReadOnly Day1900 As New DateTime(1900, 1, 1)

    Private ReadOnly net As NetworkStream, pg As NpgsqlConnection
    Private packetSize As Integer = 4096, packetId As Byte = 1

    ''' <summary>A parameter of an RPC call, kept as values so each PostgreSQL command gets its own.</summary>
    Private Class Param
        Public Name As String, Type As NpgsqlDbType, Value As Object
    End Class

    Private Sub New(net As NetworkStream, pg As NpgsqlConnection)
        Me.net = net : Me.pg = pg
    End Sub

    ''' <summary>Runs one client connection until it closes.</summary>
    Public Shared Sub Serve(client As TcpClient, pgConnection As String)
        Try
            Using client
                Using pg As New NpgsqlConnection(pgConnection)
                    pg.Open()
                    Dim s As New TdsSession(client.GetStream(), pg), type As Byte, msg As Byte()
                    Do
                        msg = s.ReadMessage(type)
                        If msg Is Nothing Then Exit Do
                        ' Message types other than these five get no reply at all, so a client
                        ' that sends one keeps waiting. SQL Server answers them.
                        Select Case type
                            Case &H12 : s.Send(PreloginReply())
                            ' The login is accepted without checking the user name or password,
                            ' unlike SQL Server, which rejects wrong credentials.
                            Case &H10 : s.Send(s.LoginReply(msg))
                            Case 1 : s.Send(s.Execute(Encoding.Unicode.GetString(msg, BitConverter.ToInt32(msg, 0), msg.Length - BitConverter.ToInt32(msg, 0)), Nothing))
                            Case 3 : s.Send(s.Rpc(msg))
                            ' An attention only gets its DONE acknowledgement and nothing is
                            ' cancelled, because each message has already run to its end before
                            ' the next one is read.
                            Case 6 : s.Send(Reply(Sub(w) Done(w, DoneToken, DoneAttn, 0, 0)))
                        End Select
                    Loop
                End Using
            End Using
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine("conexión terminada: " & ex.Message)
        End Try
    End Sub

    ''' <summary>Reads one message (all its packets, up to the one marked EOM); Nothing when the client left.</summary>
    Private Function ReadMessage(ByRef type As Byte) As Byte()
        Dim ms As New MemoryStream, h(7) As Byte
        Do
            If Not ReadFull(h) Then Return Nothing
            type = h(0)
            Dim body(h(2) * 256 + h(3) - 9) As Byte
            If Not ReadFull(body) Then Return Nothing
            ms.Write(body, 0, body.Length)
        Loop Until (h(1) And 1) = 1
        Return ms.ToArray()
    End Function

    Private Function ReadFull(buf As Byte()) As Boolean
        Dim got = 0
        While got < buf.Length
            Dim n = net.Read(buf, got, buf.Length - got)
            If n = 0 Then Return False
            got += n
        End While
        Return True
    End Function

    ''' <summary>Sends a reply as tabular-result packets of the negotiated size, the last one marked EOM.</summary>
    Private Sub Send(data As Byte())
        Dim pos = 0
        Do
            Dim n = Math.Min(packetSize - 8, data.Length - pos), last = pos + n = data.Length
            Dim h As Byte() = {4, If(last, 1, 0), (n + 8) \ 256, (n + 8) Mod 256, 0, 0, packetId, 0}
            packetId = CByte((packetId + 1) Mod 256)
            net.Write(h, 0, 8) : net.Write(data, pos, n) : pos += n
        Loop Until pos >= data.Length
    End Sub

    Private Shared Function Reply(write As Action(Of BinaryWriter)) As Byte()
        Dim ms As New MemoryStream
        Using w As New BinaryWriter(ms)
            write(w)
        End Using
        Return ms.ToArray()
    End Function

    ''' <summary>PRELOGIN answer: version, encryption not supported, no instance, no MARS.</summary>
    Private Shared Function PreloginReply() As Byte()
        ' The reply gives a fixed version and encryption not supported (the 2), so even the login
        ' travels unencrypted. SQL Server reports its own version and encrypts at least the login.
        Dim options = {New Byte() {16, 0, 15, 160, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Return Reply(Sub(w)
                         Dim offset = options.Length * 5 + 1
                         For k = 0 To options.Length - 1
                             w.Write(CByte(k)) : WriteBE(w, offset) : WriteBE(w, options(k).Length)
                             offset += options(k).Length
                         Next
                         w.Write(CByte(&HFF))
                         For Each o In options : w.Write(o) : Next
                     End Sub)
    End Function

    ''' <summary>LOGIN7 answer: database, collation, LOGINACK with the client's TDS version, packet size, DONE.</summary>
    Private Function LoginReply(msg As Byte()) As Byte()
        Dim version = BitConverter.GetBytes(BitConverter.ToUInt32(msg, 4)).Reverse().ToArray()
        Dim database = Encoding.Unicode.GetString(msg, BitConverter.ToUInt16(msg, 68), 2 * BitConverter.ToUInt16(msg, 70))
        Dim oldSize = packetSize
        packetSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(msg, 8)))
        Return Reply(Sub(w)
                         ' The database named in the login becomes the current one without any
                         ' check that it exists, and the old value is always "master".
                         EnvChange(w, 1, BVarchar(database), BVarchar("master"))
                         EnvChange(w, 7, {CByte(5)}.Concat(Collation).ToArray(), {CByte(0)})
                         Dim name = "Microsoft SQL Server"
                         w.Write(CByte(&HAD)) : w.Write(CUShort(1 + 4 + 1 + name.Length * 2 + 4)) : w.Write(CByte(1)) : w.Write(version)
                         w.Write(BVarchar(name)) : w.Write(New Byte() {16, 0, 15, 160})
                         EnvChange(w, 4, BVarchar(CStr(packetSize)), BVarchar(CStr(oldSize)))
                         Done(w, DoneToken, 0, 0, 0)
                     End Sub)
    End Function

    ''' <summary>An RPC request: only sp_executesql (statement, declarations, then the parameters).</summary>
    Private Function Rpc(msg As Byte()) As Byte()
        Dim ps As New List(Of Param)
        Try
            Dim pos = BitConverter.ToInt32(msg, 0), nameLength = BitConverter.ToUInt16(msg, pos), byId = nameLength = &HFFFF
            ' Only sp_executesql is run, whether called by id 10 or by name. Any other procedure
            ' comes back as an error, whereas SQL Server would run it.
            If Not If(byId, BitConverter.ToUInt16(msg, pos + 2) = 10,
                      Encoding.Unicode.GetString(msg, pos + 2, nameLength * 2).Equals("sp_executesql", StringComparison.OrdinalIgnoreCase)) Then
                Throw New NotSupportedException("El sustituto de SQL Server sólo atiende sp_executesql.")
            End If
            pos += 2 + If(byId, 2, nameLength * 2) + 2 ' procedure id or name, option flags
            While pos < msg.Length AndAlso msg(pos) <> &HFF AndAlso msg(pos) <> &H80
                Dim name = Encoding.Unicode.GetString(msg, pos + 1, msg(pos) * 2)
                pos += 1 + msg(pos) * 2 + 1 ' name, status flags
                Dim p = ReadValue(msg, pos)
                p.Name = name
                ps.Add(p)
            End While
        Catch ex As Exception
            Return Reply(Sub(w)
                             ErrorToken(w, ex.Message)
                             Done(w, DoneProc, DoneError, 0, 0)
                         End Sub)
        End Try
        Return Execute(CStr(ps(0).Value), ps.Skip(2).ToList())
    End Function

    ''' <summary>Reads TYPE_INFO and the value of one RPC parameter, as a value for Npgsql.</summary>
    Private Shared Function ReadValue(m As Byte(), ByRef pos As Integer) As Param
        Dim type = m(pos), p As New Param With {.Value = DBNull.Value}
        pos += 1
        Select Case type
            Case &H26, &H6F ' INTN (int), DATETIMN (datetime)
                Dim len = m(pos + 1)
                pos += 2
                If len > 0 AndAlso type = &H26 Then p.Value = BitConverter.ToInt32(m, pos)
                If len > 0 AndAlso type = &H6F Then p.Value = Day1900.AddDays(BitConverter.ToInt32(m, pos)).AddTicks(CLng(BitConverter.ToUInt32(m, pos + 4)) * 100000 \ 3)
                pos += len
                p.Type = If(type = &H6F, NpgsqlDbType.Timestamp, NpgsqlDbType.Integer)
            Case &H6C ' NUMERICN (decimal)
                Dim scale = m(pos + 2), len = m(pos + 3), b(15) As Byte
                pos += 4
                If len > 0 Then
                    Array.Copy(m, pos + 1, b, 0, len - 1)
                    p.Value = New Decimal(BitConverter.ToInt32(b, 0), BitConverter.ToInt32(b, 4), BitConverter.ToInt32(b, 8), m(pos) = 0, scale)
                End If
                pos += len : p.Type = NpgsqlDbType.Numeric
            Case &HE7 ' NVARCHAR
                pos += 7
                Dim len = BitConverter.ToUInt16(m, pos)
                If len <> &HFFFF Then p.Value = Encoding.Unicode.GetString(m, pos + 2, len) Else len = 0
                pos += 2 + len
                p.Type = NpgsqlDbType.Unknown ' PostgreSQL takes it as text, citext, a date or a number, as the query needs
            Case &H63 ' NTEXT: SqlClient sends the text of sp_executesql this way past 4000 characters
                pos += 4 + 5
                Dim len = BitConverter.ToInt32(m, pos)
                pos += 4
                If len >= 0 Then p.Value = Encoding.Unicode.GetString(m, pos, len) : pos += len
                p.Type = NpgsqlDbType.Unknown
            Case Else
                Throw New NotSupportedException(String.Format("El sustituto de SQL Server no lee parámetros de tipo TDS 0x{0:X2}.", type))
        End Select
        Return p
    End Function

    ''' <summary>Runs a batch of one statement: it gives its rows or its count, or its error.</summary>
    Private Function Execute(batch As String, ps As List(Of Param)) As Byte()
        Dim isRpc = ps IsNot Nothing
        Return Reply(Sub(w)
                         Dim fail = 0
                         Try
                             ' Each batch is handled as one statement, whereas SQL Server runs
                             ' batches of many statements.
                             Dim st = TSql.Translate(batch), more = If(isRpc, DoneMore, 0)
                             If st Is Nothing Then
                                 If Not isRpc Then Done(w, DoneToken, 0, 0, 0)
                             Else
                                 Using cmd As New NpgsqlCommand(st.Sql, pg)
                                     For Each p In If(ps, New List(Of Param))
                                         cmd.Parameters.Add(New NpgsqlParameter(p.Name, p.Type) With {.Value = p.Value})
                                     Next
                                     Using r = cmd.ExecuteReader()
                                         If r.FieldCount > 0 Then
                                             Dim rows = WriteResult(w, r, st.Names)
                                             Done(w, If(isRpc, DoneInProc, DoneToken), more Or DoneCount, &HC1, rows)
                                         ElseIf {"INSERT", "UPDATE", "DELETE"}.Contains(st.Verb) Then
                                             Done(w, If(isRpc, DoneInProc, DoneToken), more Or DoneCount, If(st.Verb = "INSERT", &HC3, If(st.Verb = "UPDATE", &HC5, &HC4)), r.RecordsAffected)
                                         Else
                                             Done(w, If(isRpc, DoneInProc, DoneToken), more, 0, 0)
                                         End If
                                     End Using
                                 End Using
                             End If
                         Catch ex As Exception
                             ErrorToken(w, If(TypeOf ex Is PostgresException, DirectCast(ex, PostgresException).MessageText, ex.Message))
                             fail = DoneError
                             If Not isRpc Then Done(w, DoneToken, DoneError, 0, 0)
                         End Try
                         If isRpc Then
                             w.Write(CByte(&H79)) : w.Write(If(fail = 0, 0, 1))
                             Done(w, DoneProc, fail, 0, 0)
                         End If
                     End Sub)
    End Function

    ''' <summary>COLMETADATA and ROW tokens for a PostgreSQL result; returns the row count.</summary>
    Private Shared Function WriteResult(w As BinaryWriter, r As NpgsqlDataReader, names As Dictionary(Of String, String)) As Long
        Dim n = r.FieldCount, rows As New List(Of Object()), kinds(n - 1) As Char, scales(n - 1) As Byte, longText(n - 1) As Boolean
        While r.Read()
            Dim values(n - 1) As Object
            r.GetValues(values)
            rows.Add(values)
        End While
        For c = 0 To n - 1
            Dim t = r.GetFieldType(c)
            kinds(c) = If(t Is GetType(Integer) OrElse t Is GetType(Short), "i"c, If(t Is GetType(Long), "l"c, If(t Is GetType(Decimal), "d"c,
                       If(t Is GetType(Double) OrElse t Is GetType(Single), "f"c, If(t Is GetType(Boolean), "b"c, If(t Is GetType(DateTime), "t"c, "s"c))))))
            For Each row In rows
                If IsDBNull(row(c)) Then Continue For
                If kinds(c) = "d"c Then scales(c) = Math.Max(scales(c), CByte(Decimal.GetBits(row(c))(3) >> 16 And 255))
                If kinds(c) = "s"c Then row(c) = Convert.ToString(row(c), CultureInfo.InvariantCulture) : longText(c) = longText(c) OrElse CStr(row(c)).Length > 4000
            Next
        Next
        w.Write(CByte(&H81)) : w.Write(CUShort(n))
        For c = 0 To n - 1
            w.Write(0) : w.Write(CUShort(1)) ' user type, flags: nullable
            ' Each column's type comes from its .NET type. Decimals are always precision 38 with
            ' the largest scale found in the rows, and text is nvarchar(4000) or nvarchar(max).
            ' SQL Server sends the column's declared type.
            Select Case kinds(c)
                Case "i"c : w.Write(New Byte() {&H26, 4})
                Case "l"c : w.Write(New Byte() {&H26, 8})
                Case "d"c : w.Write(New Byte() {&H6A, 17, 38, scales(c)})
                Case "f"c : w.Write(New Byte() {&H6D, 8})
                Case "b"c : w.Write(New Byte() {&H68, 1})
                Case "t"c : w.Write(New Byte() {&H6F, 8})
                Case Else : w.Write(CByte(&HE7)) : w.Write(CUShort(If(longText(c), &HFFFF, 8000))) : w.Write(Collation)
            End Select
            w.Write(BVarchar(TSql.Spell(r.GetName(c), names)))
        Next
        For Each row In rows
            w.Write(CByte(&HD1))
            For c = 0 To n - 1
                Dim v = row(c), isNull = IsDBNull(v)
                Select Case kinds(c)
                    Case "s"c
                        Dim bytes = If(isNull, Nothing, Encoding.Unicode.GetBytes(CStr(v)))
                        If Not longText(c) Then
                            w.Write(CUShort(If(isNull, &HFFFF, bytes.Length)))
                        ElseIf isNull Then
                            w.Write(-1L)
                        Else
                            w.Write(CLng(bytes.Length)) : If bytes.Length > 0 Then w.Write(bytes.Length)
                        End If
                        If Not isNull Then w.Write(bytes)
                        If longText(c) AndAlso Not isNull Then w.Write(0)
                    Case Else
                        If isNull Then w.Write(CByte(0)) : Continue For
                        Select Case kinds(c)
                            Case "i"c : w.Write(CByte(4)) : w.Write(Convert.ToInt32(v))
                            Case "l"c : w.Write(CByte(8)) : w.Write(CLng(v))
                            Case "f"c : w.Write(CByte(8)) : w.Write(Convert.ToDouble(v))
                            Case "b"c : w.Write(CByte(1)) : w.Write(CByte(If(CBool(v), 1, 0)))
                            Case "d"c
                                Dim d = CDec(v) + New Decimal(0, 0, 0, False, scales(c)), bits = Decimal.GetBits(Math.Abs(d))
                                w.Write(CByte(17)) : w.Write(CByte(If(d < 0, 0, 1))) : w.Write(bits(0)) : w.Write(bits(1)) : w.Write(bits(2)) : w.Write(0)
                            Case "t"c
                                Dim d = CDate(v), ticks = Math.Min(25919999L, CLng(Math.Round((d - d.Date).Ticks * 3 / 100000.0)))
                                w.Write(CByte(8)) : w.Write((d.Date - Day1900).Days) : w.Write(CUInt(ticks))
                        End Select
                End Select
            Next
        Next
        Return rows.Count
    End Function

    Private Shared Sub Done(w As BinaryWriter, token As Byte, status As Integer, curCmd As Integer, count As Long)
        w.Write(token) : w.Write(CUShort(status)) : w.Write(CUShort(curCmd)) : w.Write(count)
    End Sub

    ''' <summary>ERROR token: number 50000, severity 16, PostgreSQL's message.</summary>
    Private Shared Sub ErrorToken(w As BinaryWriter, message As String)
        Dim text = Encoding.Unicode.GetBytes(Left(message, 4000)), server = BVarchar("SqlServerStandIn")
        w.Write(CByte(&HAA)) : w.Write(CUShort(4 + 1 + 1 + 2 + text.Length + server.Length + 1 + 4))
        ' Every error is number 50000, severity 16 and state 1, whatever PostgreSQL reported. SQL
        ' Server gives each error its own number, so SqlException.Number is always 50000 here.
        w.Write(50000) : w.Write(CByte(1)) : w.Write(CByte(16)) : w.Write(CUShort(text.Length \ 2)) : w.Write(text)
        w.Write(server) : w.Write(CByte(0)) : w.Write(1)
    End Sub

    Private Shared Sub EnvChange(w As BinaryWriter, type As Byte, newValue As Byte(), oldValue As Byte())
        w.Write(CByte(&HE3)) : w.Write(CUShort(1 + newValue.Length + oldValue.Length)) : w.Write(type) : w.Write(newValue) : w.Write(oldValue)
    End Sub

    Private Shared Function BVarchar(s As String) As Byte()
        Return {CByte(s.Length)}.Concat(Encoding.Unicode.GetBytes(s)).ToArray()
    End Function

    Private Shared Sub WriteBE(w As BinaryWriter, value As Integer)
        w.Write(CByte(value \ 256)) : w.Write(CByte(value Mod 256))
    End Sub

End Class
