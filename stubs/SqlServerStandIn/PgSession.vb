' Stand-in for Microsoft SQL Server for the stokprogram program (not a real SQL Server).
' This file: one client session's link to PostgreSQL. It runs translated statements through
' Npgsql and hands results, row counts and errors to a sink (the TDS writer or the loader).
Imports System.Collections.Concurrent
Imports System.Globalization
Imports Npgsql
Imports NpgsqlTypes

''' <summary>A parameter value received from the client (sp_executesql).</summary>
Public Class SqlParam
    Public Name As String          ' lower-case "@name"
    Public Value As Object         ' .NET value or DBNull.Value
    Public Kind As ParamKind
End Class

Public Enum ParamKind
    Text       ' nvarchar, varchar, char, text, ...: sent untyped so PostgreSQL infers the type
    Int        ' int, smallint, tinyint, bigint: sent untyped as well (they also go into nvarchar columns)
    [Decimal]  ' money, decimal
    Float
    Real
    Bit
    [Date]
    Time
    DateTime
    Binary
End Enum

''' <summary>Result column as sent to the client.</summary>
Public Enum ColType
    Int
    BigInt
    SmallInt
    Money
    [Decimal]
    Float
    Real
    Bit
    [Date]
    Time
    DateTime2
    NVarChar
    VarBinary
End Enum

Public Class ColumnInfo
    Public Name As String
    Public Type As ColType
    Public Precision As Byte
    Public Scale As Byte
    Public Plp As Boolean          ' nvarchar(max)/varbinary(max)
End Class

Public Interface IResultSink
    Sub ResultSet(cols As List(Of ColumnInfo), rows As List(Of Object()))
    Sub StatementDone(curCmd As UShort, rowCount As Long, hasCount As Boolean)
    Sub SqlError(number As Integer, message As String)
End Interface

Public Class PgSession
    Implements IDisposable

    Private Shared ReadOnly IdentityColumns As New ConcurrentDictionary(Of String, String)()
    Private ReadOnly _connectionString As String
    Private _conn As NpgsqlConnection                ' open only while a request runs (Npgsql pools it)
    Public DateOrder As String = "mdy"            ' SQL Server's default (us_english)
    Private _appliedDateOrder As String = "MDY"
    Private _lastIdentity As Object = DBNull.Value

    Public Sub New(connectionString As String)
        ' sessions start with DateStyle ISO, MDY (SQL Server's us_english order); pooled connections return to it
        Dim csb As New NpgsqlConnectionStringBuilder(connectionString) With {.Options = "-c DateStyle=ISO,MDY"}
        _connectionString = csb.ConnectionString
        Using probe As New NpgsqlConnection(_connectionString)   ' the database must exist: checked at login
            probe.Open()
        End Using
    End Sub

    ''' <summary>sp_reset_connection: back to a fresh session.</summary>
    Public Sub Reset()
        DateOrder = "mdy"
        _lastIdentity = DBNull.Value
    End Sub

    ''' <summary>Runs one T-SQL batch (or sp_executesql text). Stops at the first error.
    ''' Returns False when an error was reported.</summary>
    Public Function Execute(sql As String, params As List(Of SqlParam), sink As IResultSink) As Boolean
        _lastIdentity = DBNull.Value                  ' SCOPE_IDENTITY() belongs to this batch
        Dim byName As New Dictionary(Of String, SqlParam)(StringComparer.OrdinalIgnoreCase)
        If params IsNot Nothing Then
            For Each p In params
                byName(p.Name) = p
            Next
        End If
        Dim statements As List(Of PgStatement)
        Try
            statements = New Translator(byName.Keys).TranslateBatch(sql)
        Catch ex As TSqlError
            sink.SqlError(ex.Number, ex.Message)
            Return False
        End Try
        Try
            _conn = New NpgsqlConnection(_connectionString)
            _conn.Open()
            _appliedDateOrder = "MDY"
        Catch ex As Exception
            ' An unreachable backend shows up as error 50000 on this batch, rather than as a
            ' network or login failure as in SQL Server.
            sink.SqlError(50000, "Backend database unavailable: " & ex.Message)
            Return False
        End Try
        Try
            Return RunAll(statements, byName, sink)
        Finally
            _conn.Dispose()
            _conn = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The batch stops at the first failing statement. SQL Server goes on to the next statement
    ''' after many errors, such as a constraint violation, so statements it would run are skipped
    ''' here.
    ''' </summary>
    Private Function RunAll(statements As List(Of PgStatement), byName As Dictionary(Of String, SqlParam), sink As IResultSink) As Boolean
        For Each st In statements
            Try
                RunStatement(st, byName, sink)
            Catch ex As TSqlError
                sink.SqlError(ex.Number, ex.Message)
                Return False
            Catch ex As PostgresException
                Dim e = MapError(ex, st.CurCmd)
                sink.SqlError(e.Item1, e.Item2)
                Return False
            Catch ex As NpgsqlException
                sink.SqlError(50000, "Backend error: " & ex.Message)
                Return False
            Catch ex As InvalidCastException
                ' Conversion and overflow errors raised in .NET while binding or reading get SQL
                ' Server numbers, but carry .NET's message text.
                sink.SqlError(8114, "Error converting data type: " & ex.Message)
                Return False
            Catch ex As OverflowException
                sink.SqlError(8115, "Arithmetic overflow error: " & ex.Message)
                Return False
            End Try
        Next
        Return True
    End Function

    Private Sub RunStatement(st As PgStatement, byName As Dictionary(Of String, SqlParam), sink As IResultSink)
        Select Case st.Kind
            Case StmtKind.Noop
                sink.StatementDone(0, 0, False)
                Return
            Case StmtKind.SetDateFormat
                Select Case st.DateOrder
                    Case "dmy", "mdy", "ymd", "ydm", "myd", "dym" : DateOrder = st.DateOrder
                    Case Else : Throw New TSqlError(2741, $"SET DATEFORMAT date order '{st.DateOrder}' is invalid.")
                End Select
                sink.StatementDone(0, 0, False)
                Return
        End Select

        ApplyDateOrder()
        Dim idColumn As String = Nothing
        Dim sql = st.Sql
        If st.Kind = StmtKind.Insert AndAlso st.Table IsNot Nothing Then
            idColumn = IdentityColumn(st.Table)
            If idColumn IsNot Nothing Then sql &= " RETURNING " & Translator.QuotePg(idColumn)
        End If
        If st.IsDdl Then IdentityColumns.Clear()

        Try
            RunCommand(st, sql, idColumn, byName, sink, typed:=False)
        Catch ex As PostgresException When ex.SqlState = "42P08" OrElse ex.SqlState = "42P18"
            ' PostgreSQL could not settle the type of an untyped parameter (e.g. one used both in the
            ' select list and in WHERE): send the parameters with their own types instead
            RunCommand(st, sql, idColumn, byName, sink, typed:=True)
        End Try

        ' explicit values went into an identity column (SET IDENTITY_INSERT ... ON): move the sequence past them
        If idColumn IsNot Nothing AndAlso st.Columns IsNot Nothing AndAlso st.Columns.Contains(idColumn) Then
            Dim q = Translator.QuotePg(idColumn)
            Using fix As New NpgsqlCommand(
                $"SELECT setval(pg_get_serial_sequence($1, $2), COALESCE(MAX({q}), 0) + 1, false) FROM {Translator.QuotePg(st.Table)}", _conn)
                fix.Parameters.Add(New NpgsqlParameter With {.Value = st.Table})
                fix.Parameters.Add(New NpgsqlParameter With {.Value = idColumn})
                fix.ExecuteNonQuery()
            End Using
        End If
    End Sub

    Private Sub RunCommand(st As PgStatement, sql As String, idColumn As String, byName As Dictionary(Of String, SqlParam), sink As IResultSink, typed As Boolean)
        If Program.Settings.Trace Then Console.WriteLine("   pg: " & sql)
        Using cmd As New NpgsqlCommand(sql, _conn)
            For Each name In st.ParamOrder
                If name = Translator.ScopeIdentityParam Then
                    cmd.Parameters.Add(New NpgsqlParameter With {.NpgsqlDbType = NpgsqlDbType.Numeric, .Value = _lastIdentity})
                Else
                    cmd.Parameters.Add(ToNpgsql(byName(name), typed))
                End If
            Next
            Using reader = cmd.ExecuteReader()
                If idColumn IsNot Nothing Then
                    Dim count = 0L
                    While reader.Read()
                        count += 1
                        If Not reader.IsDBNull(0) Then _lastIdentity = Convert.ToDecimal(reader.GetValue(0))
                    End While
                    sink.StatementDone(st.CurCmd, count, True)
                ElseIf reader.FieldCount > 0 Then
                    Dim result = ReadResult(reader, st)
                    sink.ResultSet(result.Item1, result.Item2)
                    sink.StatementDone(st.CurCmd, result.Item2.Count, True)
                Else
                    Dim affected = reader.RecordsAffected
                    If st.IsDdl Then
                        sink.StatementDone(0, 0, False)
                    Else
                        sink.StatementDone(st.CurCmd, Math.Max(0, affected), True)
                    End If
                End If
            End Using
        End Using
    End Sub

    Private Sub ApplyDateOrder()
        ' PostgreSQL knows DMY, MDY and YMD
        Dim style = If(DateOrder.StartsWith("d"), "DMY", If(DateOrder.StartsWith("y"), "YMD", "MDY"))
        If style = _appliedDateOrder Then Return
        Using cmd As New NpgsqlCommand("SET DateStyle = 'ISO, " & style & "'", _conn)
            cmd.ExecuteNonQuery()
        End Using
        _appliedDateOrder = style
    End Sub

    Private Function IdentityColumn(table As String) As String
        Dim col As String = Nothing
        Dim key = _conn.Database & "." & table
        If IdentityColumns.TryGetValue(key, col) Then Return If(col = "", Nothing, col)
        Using cmd As New NpgsqlCommand(
            "SELECT a.attname FROM pg_attribute a WHERE a.attrelid = to_regclass($1) AND a.attidentity <> '' AND NOT a.attisdropped", _conn)
            cmd.Parameters.Add(New NpgsqlParameter With {.Value = Translator.QuotePg(table)})
            Dim r = cmd.ExecuteScalar()
            col = If(r Is Nothing OrElse TypeOf r Is DBNull, "", CStr(r))
        End Using
        IdentityColumns(key) = col
        Return If(col = "", Nothing, col)
    End Function

    ''' <summary>Money/float/bit/binary values go typed; the others as untyped text, so that
    ''' PostgreSQL gives them the type of the column they meet (an int into an nvarchar column,
    ''' '15.12.2026' against a date column). typed:=True sends every value with its own type.</summary>
    Private Shared Function ToNpgsql(p As SqlParam, typed As Boolean) As NpgsqlParameter
        Dim np As New NpgsqlParameter()
        Dim isNull = p.Value Is Nothing OrElse TypeOf p.Value Is DBNull
        If typed Then
            Select Case p.Kind
                ' The typed retry widens every integer parameter to bigint, whatever size the
                ' client declared, where SQL Server keeps the declared type.
                Case ParamKind.Int : np.NpgsqlDbType = NpgsqlDbType.Bigint
                Case ParamKind.Text : np.NpgsqlDbType = NpgsqlDbType.Text
                Case ParamKind.Date : np.NpgsqlDbType = NpgsqlDbType.Date
                Case ParamKind.Time : np.NpgsqlDbType = NpgsqlDbType.Time
                Case ParamKind.DateTime : np.NpgsqlDbType = NpgsqlDbType.Timestamp
            End Select
            If np.NpgsqlDbType <> NpgsqlDbType.Unknown OrElse p.Kind = ParamKind.Text Then
                np.Value = If(isNull, DBNull.Value, If(p.Kind = ParamKind.Int, CObj(Convert.ToInt64(p.Value)), p.Value))
                Return np
            End If
        End If
        If isNull Then
            np.NpgsqlDbType = NpgsqlDbType.Unknown
            np.Value = DBNull.Value
            Return np
        End If
        Dim inv = CultureInfo.InvariantCulture
        Select Case p.Kind
            Case ParamKind.Decimal : np.NpgsqlDbType = NpgsqlDbType.Numeric : np.Value = Convert.ToDecimal(p.Value)
            Case ParamKind.Float : np.NpgsqlDbType = NpgsqlDbType.Double : np.Value = Convert.ToDouble(p.Value)
            Case ParamKind.Real : np.NpgsqlDbType = NpgsqlDbType.Real : np.Value = Convert.ToSingle(p.Value)
            Case ParamKind.Bit : np.NpgsqlDbType = NpgsqlDbType.Boolean : np.Value = CBool(p.Value)
            Case ParamKind.Binary : np.NpgsqlDbType = NpgsqlDbType.Bytea : np.Value = p.Value
            Case ParamKind.Date
                np.NpgsqlDbType = NpgsqlDbType.Unknown : np.Value = CDate(p.Value).ToString("yyyy-MM-dd", inv)
            Case ParamKind.Time
                Dim ts = CType(p.Value, TimeSpan)
                np.NpgsqlDbType = NpgsqlDbType.Unknown
                np.Value = New DateTime(ts.Ticks).ToString("HH:mm:ss.ffffff", inv)
            Case ParamKind.DateTime
                np.NpgsqlDbType = NpgsqlDbType.Unknown : np.Value = CDate(p.Value).ToString("yyyy-MM-dd HH:mm:ss.ffffff", inv)
            Case Else
                np.NpgsqlDbType = NpgsqlDbType.Unknown
                np.Value = Convert.ToString(p.Value, inv)
        End Select
        Return np
    End Function

    ''' <summary>Reads a whole result set and decides the TDS column types.</summary>
    Private Shared Function ReadResult(reader As NpgsqlDataReader, st As PgStatement) As Tuple(Of List(Of ColumnInfo), List(Of Object()))
        Dim n = reader.FieldCount
        Dim schema = reader.GetColumnSchema()
        Dim rows As New List(Of Object())
        While reader.Read()
            Dim row(n - 1) As Object
            For c = 0 To n - 1
                If reader.IsDBNull(c) Then
                    row(c) = DBNull.Value
                Else
                    Dim tn = reader.GetDataTypeName(c)
                    If tn = "date" Then
                        row(c) = reader.GetFieldValue(Of DateTime)(c)
                    ElseIf tn.StartsWith("time") AndAlso Not tn.StartsWith("timestamp") Then
                        row(c) = reader.GetFieldValue(Of TimeSpan)(c)
                    Else
                        row(c) = reader.GetValue(c)
                    End If
                End If
            Next
            rows.Add(row)
        End While
        Dim cols As New List(Of ColumnInfo)
        For c = 0 To n - 1
            Dim name = reader.GetName(c)
            Dim spelled As String = Nothing
            If st.Names.TryGetValue(Translator.FoldPg(name), spelled) Then name = spelled
            If name = "?column?" Then name = ""
            Dim ci As New ColumnInfo With {.Name = name}
            Dim tn = reader.GetDataTypeName(c)
            Dim baseName = If(tn.Contains("("c), tn.Substring(0, tn.IndexOf("("c)), tn)
            Select Case baseName
                Case "integer" : ci.Type = ColType.Int
                Case "smallint" : ci.Type = ColType.SmallInt
                Case "bigint"
                    ' SUM(int) and COUNT(*) are bigint in PostgreSQL but int in SQL Server (also inside
                    ' views); the schema has no bigint columns, so bigint goes as int when the values fit
                    Dim fits = True
                    For Each r In rows
                        If TypeOf r(c) IsNot DBNull AndAlso (CLng(r(c)) < Integer.MinValue OrElse CLng(r(c)) > Integer.MaxValue) Then fits = False
                    Next
                    ci.Type = If(fits, ColType.Int, ColType.BigInt)
                Case "numeric"
                    Dim prec = schema(c).NumericPrecision
                    Dim scale = schema(c).NumericScale
                    If prec.HasValue AndAlso prec.Value = 19 AndAlso scale.GetValueOrDefault() = 4 Then
                        ci.Type = ColType.Money
                    ElseIf prec.HasValue AndAlso prec.Value > 0 AndAlso prec.Value <= 38 Then
                        ci.Type = ColType.Decimal : ci.Precision = CByte(prec.Value) : ci.Scale = CByte(scale.GetValueOrDefault())
                    Else
                        ' unconstrained (SUM of money, arithmetic): money when it fits, else decimal(38, s)
                        Dim maxScale = 0
                        Dim fitsMoney = True
                        For Each r In rows
                            If TypeOf r(c) Is DBNull Then Continue For
                            Dim d = CDec(r(c))
                            Dim s = (Decimal.GetBits(d)(3) >> 16) And &HFF
                            maxScale = Math.Max(maxScale, s)
                            If s > 4 OrElse Math.Abs(d) > 900000000000000D Then fitsMoney = False
                        Next
                        If fitsMoney Then
                            ci.Type = ColType.Money
                        Else
                            ci.Type = ColType.Decimal : ci.Precision = 38 : ci.Scale = CByte(Math.Min(maxScale, 20))
                        End If
                    End If
                Case "double precision" : ci.Type = ColType.Float
                Case "real" : ci.Type = ColType.Real
                Case "boolean" : ci.Type = ColType.Bit
                Case "date" : ci.Type = ColType.Date
                Case "time without time zone" : ci.Type = ColType.Time
                Case "timestamp without time zone", "timestamp with time zone" : ci.Type = ColType.DateTime2
                Case "bytea" : ci.Type = ColType.VarBinary : ci.Plp = True
                Case Else
                    ' Any type not listed, such as uuid or json, is turned into invariant text and
                    ' sent as nvarchar, where SQL Server sends uniqueidentifier for a uuid value.
                    ci.Type = ColType.NVarChar
                    For Each r In rows
                        If TypeOf r(c) Is DBNull Then Continue For
                        If TypeOf r(c) IsNot String Then r(c) = Convert.ToString(r(c), CultureInfo.InvariantCulture)
                        If CStr(r(c)).Length > 4000 Then ci.Plp = True
                    Next
                    If tn = "text" OrElse tn = "character varying" Then ci.Plp = ci.Plp OrElse schema(c).ColumnSize.GetValueOrDefault(-1) < 0
            End Select
            cols.Add(ci)
        Next
        Return Tuple.Create(cols, rows)
    End Function

    ''' <summary>PostgreSQL error -> SQL Server error number and message.</summary>
    Private Shared Function MapError(ex As PostgresException, curCmd As UShort) As Tuple(Of Integer, String)
        ' Any command code other than update names INSERT in the null-column message, whatever
        ' statement actually failed.
        Dim verb = If(curCmd = &HC5US, "UPDATE", "INSERT")
        Dim quoted = Function() As String
                         Dim m = System.Text.RegularExpressions.Regex.Match(ex.MessageText, """([^""]*)""")
                         If m.Success Then Return m.Groups(1).Value
                         m = System.Text.RegularExpressions.Regex.Match(ex.MessageText, "(?:column|relation) (\S+) does not exist")
                         Return If(m.Success, m.Groups(1).Value, "")
                     End Function
        Select Case ex.SqlState
            Case "42P01" : Return Tuple.Create(208, $"Invalid object name '{quoted()}'.")
            Case "42703" : Return Tuple.Create(207, $"Invalid column name '{quoted()}'.")
            Case "42P07" : Return Tuple.Create(2714, $"There is already an object named '{quoted()}' in the database.")
            ' Every unique violation gets 2627, where SQL Server gives 2601 when the duplicate
            ' hits a unique index instead of a constraint.
            Case "23505" : Return Tuple.Create(2627, "Violation of PRIMARY KEY or UNIQUE constraint. " & ex.MessageText)
            Case "23502" : Return Tuple.Create(515, $"Cannot insert the value NULL into column '{If(ex.ColumnName, "")}', table '{If(ex.TableName, "")}'; column does not allow nulls. {verb} fails.")
            Case "22007", "22008" : Return Tuple.Create(241, "Conversion failed when converting date and/or time from character string. (" & ex.MessageText & ")")
            Case "22P02" : Return Tuple.Create(245, "Conversion failed: " & ex.MessageText)
            Case "22003" : Return Tuple.Create(8115, "Arithmetic overflow error: " & ex.MessageText)
            Case "22012" : Return Tuple.Create(8134, "Divide by zero error encountered.")
            Case "22001" : Return Tuple.Create(2628, "String or binary data would be truncated. " & ex.MessageText)
            Case "42601" : Return Tuple.Create(102, "Incorrect syntax: " & ex.MessageText)
            Case "42883", "42804" : Return Tuple.Create(206, "Operand type clash: " & ex.MessageText)
            ' Unmapped PostgreSQL errors come back as 50000, the number SQL Server uses for
            ' user-raised messages, with PostgreSQL's own text.
            Case Else : Return Tuple.Create(50000, ex.MessageText)
        End Select
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If _conn IsNot Nothing Then _conn.Dispose()
    End Sub
End Class
