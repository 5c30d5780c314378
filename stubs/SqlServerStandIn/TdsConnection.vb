' Stand-in for Microsoft SQL Server for the stokprogram program (not a real SQL Server).
' This file: one client connection speaking TDS 7.4 as System.Data.SqlClient sends it:
' PRELOGIN (no encryption), LOGIN7, SQL batches, RPC sp_executesql, attention, and
' connection reset (RESETCONNECTION status bit or sp_reset_connection).
Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text
Imports System.Threading

Public Class TdsConnection
    Private Shared _nextSpid As Integer = 50
    Private ReadOnly _client As TcpClient
    Private _stream As NetworkStream
    Private _packetSize As Integer = 4096
    Private ReadOnly _spid As Integer
    Private _session As PgSession

    Private Class TdsMessage
        Public Type As Byte
        Public Status As Byte
        Public Data As Byte()
    End Class

    Public Sub New(client As TcpClient)
        _client = client
        _spid = Interlocked.Increment(_nextSpid)
    End Sub

    Public Sub Run()
        Try
            _client.NoDelay = True
            _stream = _client.GetStream()
            Do
                Dim msg = ReadMessage()
                If msg Is Nothing Then Exit Do
                Trace($"<- type 0x{msg.Type:X2} status 0x{msg.Status:X2} {msg.Data.Length} bytes")
                Select Case msg.Type
                    Case &H12 : HandlePrelogin(msg.Data)
                    Case &H10 : If Not HandleLogin(msg.Data) Then Exit Do
                    Case &H1, &H3, &HE
                        If _session Is Nothing Then Exit Do
                        If (msg.Status And &H18) <> 0 Then _session.Reset()
                        Select Case msg.Type
                            Case &H1 : HandleBatch(msg)
                            Case &H3 : HandleRpc(msg)
                            Case Else
                                Dim w As New TokenWriter(False)
                                w.SqlError(50000, "Transaction manager requests are not supported by this stand-in.")
                                w.Finish()
                                Send(w.ToArray())
                        End Select
                    Case &H6
                        Dim w As New TokenWriter(False)
                        w.DoneAttention()
                        Send(w.ToArray())
                    Case Else
                        Exit Do
                End Select
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As Exception
            Console.Error.WriteLine($"[spid {_spid}] {ex}")
        Finally
            If _session IsNot Nothing Then _session.Dispose()
            _client.Close()
        End Try
    End Sub

    Private Sub Trace(text As String)
        If Program.Settings.Trace Then Console.WriteLine($"[spid {_spid}] {text}")
    End Sub

    ' ---------------------------------------------------------------- packets
    Private Function ReadExactly(count As Integer) As Byte()
        Dim buf(count - 1) As Byte
        Dim got = 0
        While got < count
            Dim n = _stream.Read(buf, got, count - got)
            If n <= 0 Then Return Nothing
            got += n
        End While
        Return buf
    End Function

    Private Function ReadMessage() As TdsMessage
        Dim msg As TdsMessage = Nothing
        Dim data As New MemoryStream()
        Do
            Dim header = ReadExactly(8)
            If header Is Nothing Then Return Nothing
            Dim length = (CInt(header(2)) << 8) Or header(3)
            If length < 8 Then Return Nothing
            Dim body = If(length > 8, ReadExactly(length - 8), Array.Empty(Of Byte)())
            If body Is Nothing Then Return Nothing
            If msg Is Nothing Then msg = New TdsMessage With {.Type = header(0), .Status = header(1)}
            data.Write(body, 0, body.Length)
            If (header(1) And 1) <> 0 Then Exit Do
        Loop
        msg.Data = data.ToArray()
        Return msg
    End Function

    Private Sub Send(payload As Byte(), Optional type As Byte = 4)
        Dim max = _packetSize - 8
        Dim offset = 0
        Dim packetId As Byte = 1
        Do
            Dim n = Math.Min(max, payload.Length - offset)
            Dim last = offset + n >= payload.Length
            Dim pkt(n + 7) As Byte
            pkt(0) = type
            pkt(1) = If(last, CByte(1), CByte(0))
            pkt(2) = CByte((n + 8) >> 8) : pkt(3) = CByte((n + 8) And &HFF)
            pkt(4) = CByte(_spid >> 8) : pkt(5) = CByte(_spid And &HFF)
            pkt(6) = packetId : pkt(7) = 0
            Array.Copy(payload, offset, pkt, 8, n)
            _stream.Write(pkt, 0, pkt.Length)
            packetId = CByte((packetId + 1) Mod 256)
            offset += n
            If last Then Exit Do
        Loop
        _stream.Flush()
    End Sub

    ' ---------------------------------------------------------------- PRELOGIN / LOGIN7
    Private Sub HandlePrelogin(data As Byte())
        ' options: VERSION, ENCRYPTION = NOT_SUP, INSTOPT, THREADID, MARS off
        Dim opts As New List(Of Tuple(Of Byte, Byte()))
        ' Encryption value 2 tells the client that the server cannot encrypt, so a client that
        ' demands encryption cannot connect. SQL Server can negotiate TLS at this step.
        opts.Add(Tuple.Create(CByte(0), New Byte() {15, 0, &H7, &HD0, 0, 0}))
        opts.Add(Tuple.Create(CByte(1), New Byte() {2}))
        opts.Add(Tuple.Create(CByte(2), New Byte() {0}))
        opts.Add(Tuple.Create(CByte(3), Array.Empty(Of Byte)()))
        opts.Add(Tuple.Create(CByte(4), New Byte() {0}))
        Dim ms As New MemoryStream()
        Dim offset = opts.Count * 5 + 1
        For Each o In opts
            ms.WriteByte(o.Item1)
            ms.WriteByte(CByte(offset >> 8)) : ms.WriteByte(CByte(offset And &HFF))
            ms.WriteByte(CByte(o.Item2.Length >> 8)) : ms.WriteByte(CByte(o.Item2.Length And &HFF))
            offset += o.Item2.Length
        Next
        ms.WriteByte(&HFF)
        For Each o In opts
            ms.Write(o.Item2, 0, o.Item2.Length)
        Next
        Send(ms.ToArray())
    End Sub

    Private Shared Function LoginString(data As Byte(), pos As Integer) As String
        Dim off = BitConverter.ToUInt16(data, pos)
        Dim len = BitConverter.ToUInt16(data, pos + 2)
        If len = 0 OrElse off + len * 2 > data.Length Then Return ""
        Return Encoding.Unicode.GetString(data, off, len * 2)
    End Function

    Private Function HandleLogin(data As Byte()) As Boolean
        Dim requestedSize = BitConverter.ToInt32(data, 8)
        Dim user = LoginString(data, 40)
        Dim pwOff = BitConverter.ToUInt16(data, 44)
        Dim pwLen = BitConverter.ToUInt16(data, 46)
        Dim pw(pwLen * 2 - 1) As Byte
        For k = 0 To pwLen * 2 - 1
            Dim b = data(pwOff + k) Xor &HA5
            pw(k) = CByte(((b And &HF) << 4) Or (b >> 4))
        Next
        Dim password = Encoding.Unicode.GetString(pw)
        Dim database = LoginString(data, 68)
        ' SQL Server puts a login that names no database into that login's default database. Here
        ' one fixed name is used instead.
        If database = "" Then database = "onmuhasebe"
        Trace($"login user '{user}' database '{database}' packet size {requestedSize} tds 0x{BitConverter.ToUInt32(data, 4):X8} flags {data(24):X2} {data(25):X2} {data(26):X2} {data(27):X2} app '{LoginString(data, 48)}' sspi {BitConverter.ToUInt16(data, 80)}")

        Dim w As New TokenWriter(False)
        If Not String.Equals(user, Program.Settings.User, StringComparison.OrdinalIgnoreCase) OrElse password <> Program.Settings.Password Then
            w.SqlError(18456, $"Login failed for user '{user}'.")
            w.Finish()
            Send(w.ToArray())
            Return False
        End If
        Try
            Dim csb As New Npgsql.NpgsqlConnectionStringBuilder(Program.Settings.PgConnectionString) With {.Database = database}
            _session = New PgSession(csb.ConnectionString)
        Catch ex As Exception
            w.SqlError(4060, $"Cannot open database ""{database}"" requested by the login. The login failed. ({ex.Message})")
            w.Finish()
            Send(w.ToArray())
            Return False
        End Try
        If requestedSize >= 512 AndAlso requestedSize <= 32767 Then _packetSize = requestedSize
        w.EnvChange(1, database, "master")
        w.Info(5701, $"Changed database context to '{database}'.")
        w.EnvChangeBytes(7, TokenWriter.Collation, Array.Empty(Of Byte)())
        w.EnvChange(2, "us_english", "")
        w.LoginAck()
        w.EnvChange(4, _packetSize.ToString(), "4096")
        w.Finish()
        Send(w.ToArray())
        Return True
    End Function

    ' ---------------------------------------------------------------- requests
    Private Shared Function SkipAllHeaders(data As Byte()) As Integer
        If data.Length < 4 Then Return 0
        Dim total = BitConverter.ToInt32(data, 0)
        ' ALL_HEADERS is there when its length fits (TDS 7.2+ clients always send it)
        If total >= 4 AndAlso total <= data.Length AndAlso total < 1024 Then Return total
        Return 0
    End Function

    Private Sub HandleBatch(msg As TdsMessage)
        Dim pos = SkipAllHeaders(msg.Data)
        Dim sql = Encoding.Unicode.GetString(msg.Data, pos, msg.Data.Length - pos)
        Trace("batch: " & sql)
        Dim w As New TokenWriter(False)
        If (msg.Status And &H18) <> 0 Then w.EnvChangeBytes(18, Array.Empty(Of Byte)(), Array.Empty(Of Byte)())
        _session.Execute(sql, Nothing, w)
        w.Finish()
        Send(w.ToArray())
    End Sub

    Private Sub HandleRpc(msg As TdsMessage)
        Dim d = msg.Data
        Dim pos = SkipAllHeaders(d)
        Dim w As TokenWriter = Nothing
        Dim out As New MemoryStream()
        While pos < d.Length
            w = New TokenWriter(True)
            If (msg.Status And &H18) <> 0 AndAlso out.Length = 0 Then w.EnvChangeBytes(18, Array.Empty(Of Byte)(), Array.Empty(Of Byte)())
            Dim procName As String
            Dim nameLen = BitConverter.ToUInt16(d, pos) : pos += 2
            If nameLen = &HFFFF Then
                Dim procId = BitConverter.ToUInt16(d, pos) : pos += 2
                ' Procedure ids other than 10 get a placeholder name and so fall to the not-found
                ' error below. SQL Server runs the other system procedures that clients send by
                ' id, such as sp_prepare and sp_execute.
                procName = If(procId = 10, "sp_executesql", "proc#" & procId)
            Else
                procName = Encoding.Unicode.GetString(d, pos, nameLen * 2) : pos += nameLen * 2
            End If
            pos += 2   ' option flags
            Dim params As New List(Of Tuple(Of String, Object, ParamKind))
            Try
                While pos < d.Length AndAlso d(pos) <> &H80 AndAlso d(pos) <> &HFF
                    params.Add(ReadParam(d, pos))
                End While
            Catch ex As NotSupportedException
                w.SqlError(50000, ex.Message)
                w.Finish()
                out.Write(w.ToArray())
                Exit While
            End Try
            If pos < d.Length Then pos += 1   ' batch separator
            Dim saveOrder = _session.DateOrder
            Select Case procName.ToLowerInvariant()
                Case "sp_executesql"
                    If params.Count = 0 OrElse TypeOf params(0).Item2 IsNot String Then
                        w.SqlError(214, "Procedure expects parameter '@statement' of type 'ntext/nchar/nvarchar'.")
                    Else
                        Dim sql = CStr(params(0).Item2)
                        Dim values As New List(Of SqlParam)
                        For k = 1 To params.Count - 1
                            Dim nm = params(k).Item1
                            If k = 1 AndAlso (nm = "" OrElse nm.Equals("@params", StringComparison.OrdinalIgnoreCase)) Then Continue For
                            values.Add(New SqlParam With {.Name = nm.ToLowerInvariant(), .Value = params(k).Item2, .Kind = params(k).Item3})
                        Next
                        Trace("rpc: " & sql & " | " & String.Join(", ", values.Select(Function(p) $"{p.Name}={p.Value} ({p.Kind})")))
                        _session.Execute(sql, values, w)
                    End If
                Case "sp_reset_connection"
                    _session.Reset()
                    saveOrder = _session.DateOrder
                ' Any other name gets error 2812 here, including the system and user stored
                ' procedures that SQL Server would run.
                Case Else
                    w.SqlError(2812, $"Could not find stored procedure '{procName}'.")
            End Select
            _session.DateOrder = saveOrder     ' SET inside sp_executesql ends with it
            w.Finish()
            out.Write(w.ToArray())
        End While
        Send(out.ToArray())
    End Sub

    ' ---------------------------------------------------------------- RPC parameters
    Private Function ReadParam(d As Byte(), ByRef pos As Integer) As Tuple(Of String, Object, ParamKind)
        Dim nameLen = d(pos) : pos += 1
        Dim name = Encoding.Unicode.GetString(d, pos, nameLen * 2) : pos += nameLen * 2
        pos += 1  ' status flags
        Dim type = d(pos) : pos += 1
        Dim value As Object = DBNull.Value
        Dim kind = ParamKind.Text
        Select Case type
            Case &H26, &H30, &H34, &H38, &H7F          ' INTN, INT1, INT2, INT4, INT8
                Dim len As Integer
                If type = &H26 Then
                    pos += 1 : len = d(pos) : pos += 1
                Else
                    len = If(type = &H30, 1, If(type = &H34, 2, If(type = &H38, 4, 8)))
                End If
                kind = ParamKind.Int
                If len > 0 Then value = ReadIntLE(d, pos, len) : pos += len
            Case &H68, &H32                            ' BITN, BIT
                Dim len = 1
                If type = &H68 Then pos += 1 : len = d(pos) : pos += 1
                kind = ParamKind.Bit
                If len > 0 Then value = d(pos) <> 0 : pos += len
            Case &H6D, &H3B, &H3E                      ' FLTN, FLT4, FLT8
                Dim len = If(type = &H3B, 4, 8)
                If type = &H6D Then pos += 1 : len = d(pos) : pos += 1
                If len = 4 Then
                    kind = ParamKind.Real : value = BitConverter.ToSingle(d, pos)
                ElseIf len = 8 Then
                    kind = ParamKind.Float : value = BitConverter.ToDouble(d, pos)
                Else
                    kind = ParamKind.Float
                End If
                pos += len
            Case &H6E, &H3C, &H7A                      ' MONEYN, MONEY, SMALLMONEY
                Dim len = If(type = &H7A, 4, 8)
                If type = &H6E Then pos += 1 : len = d(pos) : pos += 1
                kind = ParamKind.Decimal
                If len = 8 Then
                    Dim hi = CLng(BitConverter.ToInt32(d, pos)), lo = CLng(BitConverter.ToUInt32(d, pos + 4))
                    value = CDec((hi << 32) Or lo) / 10000D
                ElseIf len = 4 Then
                    value = CDec(BitConverter.ToInt32(d, pos)) / 10000D
                End If
                pos += len
            Case &H6A, &H6C                            ' DECIMALN, NUMERICN
                pos += 1
                Dim scale = d(pos + 1) : pos += 2
                Dim len = d(pos) : pos += 1
                kind = ParamKind.Decimal
                If len > 0 Then
                    Dim sign = d(pos)
                    Dim mag(len - 1) As Byte   ' one extra zero byte keeps it positive
                    Array.Copy(d, pos + 1, mag, 0, len - 1)
                    Dim big = New BigInteger(mag)
                    If sign = 0 Then big = -big
                    value = Decimal.Parse(big.ToString()) / CDec(Math.Pow(10, scale))
                    pos += len
                End If
            Case &H28                                  ' DATE
                Dim len = d(pos) : pos += 1
                kind = ParamKind.Date
                If len = 3 Then value = DateTime.MinValue.AddDays(ReadIntLE(d, pos, 3)) : pos += 3
            Case &H29, &H2A, &H2B                      ' TIME, DATETIME2, DATETIMEOFFSET
                Dim scale = d(pos) : pos += 1
                Dim len = d(pos) : pos += 1
                If len > 0 Then
                    Dim timeLen = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                    Dim ticks = ReadIntLE(d, pos, timeLen) * CLng(Math.Pow(10, 7 - scale))
                    If type = &H29 Then
                        value = New TimeSpan(ticks)
                    Else
                        value = DateTime.MinValue.AddDays(ReadIntLE(d, pos + timeLen, 3)).AddTicks(ticks)
                        If type = &H2B Then value = CDate(value).AddMinutes(BitConverter.ToInt16(d, pos + timeLen + 3))
                    End If
                    pos += len
                End If
                kind = If(type = &H29, ParamKind.Time, ParamKind.DateTime)
            Case &H6F, &H3D, &H3A                      ' DATETIMN, DATETIME, SMALLDATETIME
                Dim len = If(type = &H3A, 4, 8)
                If type = &H6F Then pos += 1 : len = d(pos) : pos += 1
                kind = ParamKind.DateTime
                If len = 8 Then
                    value = New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(d, pos)).AddMilliseconds(BitConverter.ToUInt32(d, pos + 4) * 10.0 / 3.0)
                ElseIf len = 4 Then
                    value = New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(d, pos)).AddMinutes(BitConverter.ToUInt16(d, pos + 2))
                End If
                pos += len
            Case &H24                                  ' GUID
                pos += 1
                Dim len = d(pos) : pos += 1
                If len = 16 Then value = New Guid(d.AsSpan(pos, 16)).ToString()
                pos += len
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD     ' NVARCHAR, NCHAR, VARCHAR, CHAR, VARBINARY, BINARY
                Dim maxLen = BitConverter.ToUInt16(d, pos) : pos += 2
                Dim enc As Encoding = Nothing
                If type <> &HA5 AndAlso type <> &HAD Then
                    enc = If(type = &HE7 OrElse type = &HEF, Encoding.Unicode, CollationEncoding(d, pos))
                    pos += 5
                End If
                Dim bytes As Byte()
                If maxLen = &HFFFF Then
                    bytes = ReadPlp(d, pos)
                Else
                    Dim len = BitConverter.ToUInt16(d, pos) : pos += 2
                    If len = &HFFFF Then
                        bytes = Nothing
                    Else
                        bytes = New Byte(len - 1) {}
                        Array.Copy(d, pos, bytes, 0, len) : pos += len
                    End If
                End If
                If enc Is Nothing Then
                    kind = ParamKind.Binary
                    If bytes IsNot Nothing Then value = bytes
                Else
                    If bytes IsNot Nothing Then value = enc.GetString(bytes)
                End If
            Case &H23, &H63, &H22                      ' TEXT, NTEXT, IMAGE
                pos += 4                               ' max length
                Dim enc As Encoding = Nothing
                If type <> &H22 Then
                    enc = If(type = &H63, Encoding.Unicode, CollationEncoding(d, pos))
                    pos += 5
                End If
                Dim len = BitConverter.ToInt32(d, pos) : pos += 4
                If len >= 0 Then
                    If enc Is Nothing Then
                        kind = ParamKind.Binary
                        value = d.AsSpan(pos, len).ToArray()
                    Else
                        value = enc.GetString(d, pos, len)
                    End If
                    pos += len
                ElseIf enc Is Nothing Then
                    kind = ParamKind.Binary
                End If
            ' SQL Server accepts more parameter types, such as xml, sql_variant and table-valued
            ' parameters. Here they throw NotSupportedException, which HandleRpc turns into error
            ' 50000 before it stops reading the rest of the message.
            Case Else
                Throw New NotSupportedException($"Parameter {name}: TDS type 0x{type:X2} is not supported by this stand-in.")
        End Select
        Return Tuple.Create(name, value, kind)
    End Function

    Private Shared Function ReadIntLE(d As Byte(), pos As Integer, len As Integer) As Long
        Select Case len
            Case 2 : Return BitConverter.ToInt16(d, pos)
            Case 4 : Return BitConverter.ToInt32(d, pos)
            Case 8 : Return BitConverter.ToInt64(d, pos)
        End Select
        Dim v As Long = 0                  ' tinyint, and the 3/5-byte date and time fields (unsigned)
        For k = len - 1 To 0 Step -1
            v = (v << 8) Or d(pos + k)
        Next
        Return v
    End Function

    Private Shared Function ReadPlp(d As Byte(), ByRef pos As Integer) As Byte()
        Dim total = BitConverter.ToUInt64(d, pos) : pos += 8
        If total = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim chunk = BitConverter.ToInt32(d, pos) : pos += 4
            If chunk = 0 Then Exit Do
            ms.Write(d, pos, chunk) : pos += chunk
        Loop
        Return ms.ToArray()
    End Function

    ' code page of a non-Unicode value from its 5-byte collation
    Private Shared Function CollationEncoding(d As Byte(), pos As Integer) As Encoding
        Dim lcid = BitConverter.ToInt32(d, pos) And &HFFFFF
        Dim codePage = 1252
        Try
            If lcid <> 0 Then codePage = New Globalization.CultureInfo(lcid).TextInfo.ANSICodePage
        Catch
        End Try
        If lcid = &H41F Then codePage = 1254
        Try
            Return Encoding.GetEncoding(codePage)
        Catch
            Return Encoding.GetEncoding(1252)
        End Try
    End Function
End Class
