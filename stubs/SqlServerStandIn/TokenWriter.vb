' Stand-in for Microsoft SQL Server for the stokprogram program (not a real SQL Server).
' This file: writes TDS 7.4 response tokens (COLMETADATA, ROW, DONE*, ERROR, ENVCHANGE,
' LOGINACK, RETURNSTATUS) into a buffer; TdsConnection splits the buffer into packets.
Imports System.IO
Imports System.Numerics
Imports System.Text

Public Class TokenWriter
    Implements IResultSink

    ' Turkish_CI_AS: LCID 0x041F, ignore case/kana/width, sort id 0 -> code page 1254
    Public Shared ReadOnly Collation As Byte() = {&H1F, &H4, &HD0, &H0, &H0}

    Private ReadOnly _ms As New MemoryStream()
    Private ReadOnly _w As New BinaryWriter(_ms)
    Private ReadOnly _inProc As Boolean         ' RPC: DONEINPROC per statement, DONEPROC at the end
    Private _pendingDone As Tuple(Of UShort, UShort, Long) = Nothing
    Private _error As Boolean

    Public Sub New(inProc As Boolean)
        _inProc = inProc
    End Sub

    Public ReadOnly Property HadError As Boolean
        Get
            Return _error
        End Get
    End Property

    Public Function ToArray() As Byte()
        _w.Flush()
        Return _ms.ToArray()
    End Function

    ' ---------------------------------------------------------------- primitives
    Private Sub BVarChar(s As String)
        _w.Write(CByte(s.Length))
        _w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Private Sub USVarChar(s As String)
        _w.Write(CUShort(s.Length))
        _w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    ' ---------------------------------------------------------------- login tokens
    Public Sub EnvChange(type As Byte, newValue As String, oldValue As String)
        Dim nb = Encoding.Unicode.GetBytes(newValue)
        Dim ob = Encoding.Unicode.GetBytes(oldValue)
        _w.Write(CByte(&HE3))
        _w.Write(CUShort(3 + nb.Length + ob.Length))
        _w.Write(type)
        _w.Write(CByte(newValue.Length)) : _w.Write(nb)
        _w.Write(CByte(oldValue.Length)) : _w.Write(ob)
    End Sub

    Public Sub EnvChangeBytes(type As Byte, newValue As Byte(), oldValue As Byte())
        _w.Write(CByte(&HE3))
        _w.Write(CUShort(3 + newValue.Length + oldValue.Length))
        _w.Write(type)
        _w.Write(CByte(newValue.Length)) : _w.Write(newValue)
        _w.Write(CByte(oldValue.Length)) : _w.Write(oldValue)
    End Sub

    Public Sub Info(number As Integer, message As String)
        WriteMessage(&HAB, number, 1, 0, message)
    End Sub

    Private Sub WriteMessage(token As Byte, number As Integer, state As Byte, cls As Byte, text As String)
        Dim server = "SQLSTANDIN"
        Dim body As New MemoryStream()
        Dim bw As New BinaryWriter(body)
        bw.Write(number)
        bw.Write(state)
        bw.Write(cls)
        bw.Write(CUShort(text.Length)) : bw.Write(Encoding.Unicode.GetBytes(text))
        bw.Write(CByte(server.Length)) : bw.Write(Encoding.Unicode.GetBytes(server))
        bw.Write(CByte(0))                        ' procedure name
        bw.Write(1)                               ' line number
        bw.Flush()
        _w.Write(token)
        _w.Write(CUShort(body.Length))
        _w.Write(body.ToArray())
    End Sub

    Public Sub LoginAck()
        ' LOGINACK here always claims TDS 7.4 and one fixed build, whatever TDS version the
        ' client's login asked for. A real SQL Server answers with its own build and the version
        ' it negotiated.
        Dim prog = "Microsoft SQL Server"
        _w.Write(CByte(&HAD))
        _w.Write(CUShort(1 + 4 + 1 + prog.Length * 2 + 4))
        _w.Write(CByte(1))                                     ' SQL_TSQL
        _w.Write(New Byte() {&H74, &H0, &H0, &H4})              ' TDS 7.4
        BVarChar(prog)
        _w.Write(New Byte() {15, 0, &H7, &HD0})                 ' 15.0.2000
    End Sub

    ' ---------------------------------------------------------------- results
    Public Sub ResultSet(cols As List(Of ColumnInfo), rows As List(Of Object())) Implements IResultSink.ResultSet
        FlushPendingDone(True)
        _w.Write(CByte(&H81))
        _w.Write(CUShort(cols.Count))
        For Each c In cols
            _w.Write(0UI)                 ' user type
            ' Every column is described with user type 0 and the same flags, so it is reported as
            ' nullable even when the table forbids NULL. SQL Server sends each column's real
            ' nullability.
            _w.Write(CUShort(&H9))        ' nullable, updateable unknown
            Select Case c.Type
                Case ColType.Int : _w.Write(CByte(&H26)) : _w.Write(CByte(4))
                Case ColType.SmallInt : _w.Write(CByte(&H26)) : _w.Write(CByte(2))
                Case ColType.BigInt : _w.Write(CByte(&H26)) : _w.Write(CByte(8))
                Case ColType.Money : _w.Write(CByte(&H6E)) : _w.Write(CByte(8))
                Case ColType.Decimal
                    _w.Write(CByte(&H6A)) : _w.Write(DecimalLength(c.Precision)) : _w.Write(c.Precision) : _w.Write(c.Scale)
                Case ColType.Float : _w.Write(CByte(&H6D)) : _w.Write(CByte(8))
                Case ColType.Real : _w.Write(CByte(&H6D)) : _w.Write(CByte(4))
                Case ColType.Bit : _w.Write(CByte(&H68)) : _w.Write(CByte(1))
                Case ColType.Date : _w.Write(CByte(&H28))
                Case ColType.Time : _w.Write(CByte(&H29)) : _w.Write(CByte(7))
                Case ColType.DateTime2 : _w.Write(CByte(&H2A)) : _w.Write(CByte(7))
                Case ColType.NVarChar
                    ' All nvarchar columns carry the one fixed Collation here, where SQL Server
                    ' sends each column's own collation.
                    _w.Write(CByte(&HE7)) : _w.Write(If(c.Plp, &HFFFFUS, CUShort(8000))) : _w.Write(Collation)
                Case ColType.VarBinary
                    _w.Write(CByte(&HA5)) : _w.Write(&HFFFFUS)
            End Select
            BVarChar(If(c.Name.Length > 128, c.Name.Substring(0, 128), c.Name))
        Next
        For Each r In rows
            _w.Write(CByte(&HD1))
            For i = 0 To cols.Count - 1
                WriteValue(cols(i), r(i))
            Next
        Next
    End Sub

    Private Shared Function DecimalLength(precision As Byte) As Byte
        If precision <= 9 Then Return 5
        If precision <= 19 Then Return 9
        If precision <= 28 Then Return 13
        Return 17
    End Function

    Private Sub WriteValue(c As ColumnInfo, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case c.Type
            Case ColType.Int, ColType.SmallInt, ColType.BigInt
                If isNull Then _w.Write(CByte(0)) : Return
                Dim l = Convert.ToInt64(v)
                If c.Type = ColType.Int Then
                    _w.Write(CByte(4)) : _w.Write(CInt(l))
                ElseIf c.Type = ColType.SmallInt Then
                    _w.Write(CByte(2)) : _w.Write(CShort(l))
                Else
                    _w.Write(CByte(8)) : _w.Write(l)
                End If
            Case ColType.Money
                If isNull Then _w.Write(CByte(0)) : Return
                Dim m = CLng(Math.Round(Convert.ToDecimal(v) * 10000D, MidpointRounding.AwayFromZero))
                _w.Write(CByte(8))
                _w.Write(CInt(m >> 32))
                _w.Write(CInt(m And &HFFFFFFFFL))
            Case ColType.Decimal
                If isNull Then _w.Write(CByte(0)) : Return
                Dim d = Convert.ToDecimal(v)
                Dim scaled = BigInteger.Parse(Math.Round(Math.Abs(d) * CDec(Math.Pow(10, c.Scale)), 0, MidpointRounding.AwayFromZero).ToString("0"))
                Dim len = DecimalLength(c.Precision)
                Dim mag = scaled.ToByteArray()
                Dim buf(len - 2) As Byte
                Array.Copy(mag, buf, Math.Min(mag.Length, buf.Length))
                _w.Write(len)
                _w.Write(If(d < 0, CByte(0), CByte(1)))
                _w.Write(buf)
            Case ColType.Float
                If isNull Then _w.Write(CByte(0)) : Return
                _w.Write(CByte(8)) : _w.Write(Convert.ToDouble(v))
            Case ColType.Real
                If isNull Then _w.Write(CByte(0)) : Return
                _w.Write(CByte(4)) : _w.Write(Convert.ToSingle(v))
            Case ColType.Bit
                If isNull Then _w.Write(CByte(0)) : Return
                _w.Write(CByte(1)) : _w.Write(If(CBool(v), CByte(1), CByte(0)))
            Case ColType.Date
                If isNull Then _w.Write(CByte(0)) : Return
                _w.Write(CByte(3)) : WriteDays(CDate(v))
            Case ColType.Time
                If isNull Then _w.Write(CByte(0)) : Return
                _w.Write(CByte(5)) : WriteTicks(CType(v, TimeSpan).Ticks)
            Case ColType.DateTime2
                If isNull Then _w.Write(CByte(0)) : Return
                Dim dt = CDate(v)
                _w.Write(CByte(8)) : WriteTicks(dt.TimeOfDay.Ticks) : WriteDays(dt)
            Case ColType.NVarChar
                If isNull Then
                    If c.Plp Then _w.Write(&HFFFFFFFFFFFFFFFFUL) Else _w.Write(&HFFFFUS)
                    Return
                End If
                Dim b = Encoding.Unicode.GetBytes(CStr(v))
                If c.Plp Then WritePlp(b) Else _w.Write(CUShort(b.Length)) : _w.Write(b)
            Case ColType.VarBinary
                If isNull Then _w.Write(&HFFFFFFFFFFFFFFFFUL) : Return
                WritePlp(CType(v, Byte()))
        End Select
    End Sub

    Private Sub WritePlp(b As Byte())
        _w.Write(CULng(b.Length))
        If b.Length > 0 Then
            _w.Write(CUInt(b.Length))
            _w.Write(b)
        End If
        _w.Write(0UI)
    End Sub

    Private Sub WriteDays(d As DateTime)
        Dim days = CInt((d.Date - DateTime.MinValue).TotalDays)
        _w.Write(CByte(days And &HFF)) : _w.Write(CByte((days >> 8) And &HFF)) : _w.Write(CByte((days >> 16) And &HFF))
    End Sub

    Private Sub WriteTicks(ticks As Long)     ' time(7): 100 ns units in 5 bytes
        For k = 0 To 4
            _w.Write(CByte((ticks >> (8 * k)) And &HFF))
        Next
    End Sub

    ' ---------------------------------------------------------------- DONE / errors
    Public Sub StatementDone(curCmd As UShort, rowCount As Long, hasCount As Boolean) Implements IResultSink.StatementDone
        FlushPendingDone(True)
        _pendingDone = Tuple.Create(If(hasCount, CUShort(&H10), CUShort(0)), curCmd, rowCount)
    End Sub

    Public Sub SqlError(number As Integer, text As String) Implements IResultSink.SqlError
        FlushPendingDone(True)
        ' The class here comes from the number alone: 14 for 18456, 11 for 4060 and 16 for all
        ' others. SQL Server takes each error's severity from that message's own definition.
        Dim cls As Byte = If(number = 18456 OrElse number = 4060, CByte(14), CByte(16))
        If number = 4060 Then cls = 11
        WriteMessage(&HAA, number, 1, cls, text)
        If Program.Settings.Trace Then Console.WriteLine($"   error {number}: {text}")
        _error = True
    End Sub

    ' the previous statement's DONE, now known not to be the last token
    Private Sub FlushPendingDone(more As Boolean)
        If _pendingDone Is Nothing Then Return
        Dim status = _pendingDone.Item1 Or If(more, CUShort(1), CUShort(0))
        Done(If(_inProc, CByte(&HFF), CByte(&HFD)), status, _pendingDone.Item2, _pendingDone.Item3)
        _pendingDone = Nothing
    End Sub

    Private Sub Done(token As Byte, status As UShort, curCmd As UShort, count As Long)
        _w.Write(token) : _w.Write(status) : _w.Write(curCmd) : _w.Write(count)
    End Sub

    ''' <summary>Ends the response: final DONE (batch) or RETURNSTATUS + DONEPROC (RPC).</summary>
    Public Sub Finish()
        If _inProc Then
            FlushPendingDone(True)
            _w.Write(CByte(&H79)) : _w.Write(If(_error, 1, 0))
            Done(&HFE, If(_error, CUShort(2), CUShort(0)), 0, 0)
        ElseIf _pendingDone IsNot Nothing AndAlso Not _error Then
            FlushPendingDone(False)
        Else
            FlushPendingDone(True)
            Done(&HFD, If(_error, CUShort(2), CUShort(0)), 0, 0)
        End If
    End Sub

    Public Sub DoneAttention()
        Done(&HFD, &H20, 0, 0)
    End Sub
End Class
