' Stand-in for Microsoft SQL Server for the stokprogram program (not a real SQL Server).
' This file: command line, the TCP listener (one thread per client connection) and the
' schema loader (--load), which runs each GO batch through the same translation path.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text
Imports System.Text.RegularExpressions

Public Class StandInSettings
    Public User As String = If(Environment.GetEnvironmentVariable("DB_USER"), "DB_USER_PLACEHOLDER")
    Public Password As String = If(Environment.GetEnvironmentVariable("DB_PASSWORD"), "DB_PASSWORD_PLACEHOLDER")
    Public Address As String = "127.0.0.1"
    Public Port As Integer = 1433
    Public PgConnectionString As String = If(Environment.GetEnvironmentVariable("STANDIN_PG"),
        "Host=127.0.0.1;Port=5433;Username=postgres;Database=onmuhasebe")
    Public Trace As Boolean = Environment.GetEnvironmentVariable("STANDIN_TRACE") = "1"
End Class

Public Module Program
    Public Settings As New StandInSettings()

    Private Const Usage As String =
"SqlServerStandIn - a stand-in for Microsoft SQL Server (TDS 7.4 in front of PostgreSQL); not a real SQL Server.
usage: SqlServerStandIn [--port N] [--listen ADDR] [--user U] [--password P] [--pg CONNSTRING] [--trace]
       SqlServerStandIn --load FILE.sql [--pg CONNSTRING]
  --port       TCP port (default 1433)                --listen    address (default 127.0.0.1)
  --user       login name accepted (env DB_USER, default DB_USER_PLACEHOLDER)
  --password   its password (env DB_PASSWORD, default DB_PASSWORD_PLACEHOLDER)
  --pg         Npgsql connection string of the PostgreSQL database (env STANDIN_PG;
               the database named at login replaces its Database)
  --trace      log every request (env STANDIN_TRACE=1)
  --load FILE  run a T-SQL script (GO-separated batches) against the database and exit"

    Public Function Main(args As String()) As Integer
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        AppContext.SetSwitch("Npgsql.EnableSqlRewriting", False)
        Dim loadFile As String = Nothing
        Dim i = 0
        Try
            While i < args.Length
                Select Case args(i)
                    Case "--port" : i += 1 : Settings.Port = Integer.Parse(args(i))
                    Case "--listen" : i += 1 : Settings.Address = args(i)
                    Case "--user" : i += 1 : Settings.User = args(i)
                    Case "--password" : i += 1 : Settings.Password = args(i)
                    Case "--pg" : i += 1 : Settings.PgConnectionString = args(i)
                    Case "--trace" : Settings.Trace = True
                    Case "--load" : i += 1 : loadFile = args(i)
                    Case "-h", "--help" : Console.WriteLine(Usage) : Return 0
                    Case Else : Throw New ArgumentException(args(i))
                End Select
                i += 1
            End While
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is IndexOutOfRangeException
            Console.Error.WriteLine("bad arguments" & vbLf & Usage)
            Return 2
        End Try
        If loadFile IsNot Nothing Then Return Load(loadFile)
        Return Serve()
    End Function

    Private Function Serve() As Integer
        Dim listener As New TcpListener(IPAddress.Parse(Settings.Address), Settings.Port)
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        listener.Start()
        Console.WriteLine($"SQL Server stand-in listening on {Settings.Address}:{Settings.Port}")
        Do
            Dim client = listener.AcceptTcpClient()
            Dim conn As New TdsConnection(client)
            Dim t As New Thread(AddressOf conn.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Function

    ''' <summary>Prints errors; used by --load.</summary>
    Private Class ConsoleSink
        Implements IResultSink
        Public Sub ResultSet(cols As List(Of ColumnInfo), rows As List(Of Object())) Implements IResultSink.ResultSet
        End Sub
        Public Sub StatementDone(curCmd As UShort, rowCount As Long, hasCount As Boolean) Implements IResultSink.StatementDone
        End Sub
        Public Sub SqlError(number As Integer, message As String) Implements IResultSink.SqlError
            Console.Error.WriteLine($"Msg {number}: {message}")
        End Sub
    End Class

    Private Function Load(file As String) As Integer
        Dim script As String
        Using reader As New StreamReader(file, Encoding.UTF8, detectEncodingFromByteOrderMarks:=True)
            script = reader.ReadToEnd()
        End Using
        ' GO lines separate batches
        Dim batches As New List(Of Tuple(Of Integer, String))
        Dim sb As New StringBuilder()
        Dim lineNo = 0, startLine = 1
        For Each line In script.Replace(vbCrLf, vbLf).Split(ChrW(10))
            lineNo += 1
            ' sqlcmd runs a batch as many times as the count after GO says. Here the count only
            ' makes the line match as a separator, so each batch runs once.
            If Regex.IsMatch(line, "^\s*GO\s*(\d+\s*)?(--.*)?$", RegexOptions.IgnoreCase) Then
                batches.Add(Tuple.Create(startLine, sb.ToString()))
                sb.Clear() : startLine = lineNo + 1
            Else
                sb.Append(line).Append(vbLf)
            End If
        Next
        batches.Add(Tuple.Create(startLine, sb.ToString()))
        Dim count = 0
        Using session As New PgSession(Settings.PgConnectionString)
            For Each b In batches
                If String.IsNullOrWhiteSpace(b.Item2) Then Continue For
                ' sqlcmd goes on to the next batch after an error unless told to stop. Here the
                ' first batch that fails ends the load with exit code 1, and no later batch is
                ' run.
                If Not session.Execute(b.Item2, Nothing, New ConsoleSink()) Then
                    Console.Error.WriteLine($"{file}: the batch starting at line {b.Item1} failed.")
                    Return 1
                End If
                count += 1
            Next
        End Using
        Console.WriteLine($"{file}: {count} batches run.")
        Return 0
    End Function
End Module
