' Stand-in for Microsoft SQL Server for the stokprogram program (not a real SQL Server).
' This file: turns the T-SQL that the program and its schema file send into PostgreSQL.
' Batches are split at ';', GO lines and statement keywords (INSERT ... SELECT stays one).
' Rewrites: SET DATEFORMAT/NOCOUNT/IDENTITY_INSERT/USE -> session state or nothing;
' @name -> $n; SCOPE_IDENTITY()/@@IDENTITY -> the session's last identity; LIKE -> ILIKE;
' CONVERT/CAST types; ISNULL/LEN/GETDATE; an integer compared with a column -> untyped
' literal; N'..' and [names]; dbo. prefixes; CREATE TABLE types, IDENTITY, bit defaults;
' CREATE OR ALTER / ALTER VIEW. Only the dialect the program and its schema use is handled.
Imports System.Text

Public Enum TokKind
    Word
    QIdent
    Str
    Num
    Param
    GlobalVar
    Op
    LParen
    RParen
    Comma
    Dot
    Semi
    Raw
End Enum

Public Class Tok
    Public Kind As TokKind
    Public Text As String      ' Str: the value; QIdent: the name; Param: "@name"
    Public Line As Integer
    Public EndLine As Integer

    Public Sub New(kind As TokKind, text As String, Optional line As Integer = 0)
        Me.Kind = kind : Me.Text = text : Me.Line = line : Me.EndLine = line
    End Sub

    Public Function IsWord(ParamArray words() As String) As Boolean
        If Kind <> TokKind.Word Then Return False
        For Each w In words
            If String.Equals(Text, w, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    Public Function IsOp(op As String) As Boolean
        Return Kind = TokKind.Op AndAlso Text = op
    End Function

    Public ReadOnly Property IsIdent As Boolean
        Get
            Return Kind = TokKind.QIdent OrElse (Kind = TokKind.Word AndAlso Not Translator.IsKeyword(Text))
        End Get
    End Property
End Class

''' <summary>An error the stand-in reports the way SQL Server would (number + message).</summary>
Public Class TSqlError
    Inherits Exception
    Public ReadOnly Number As Integer
    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

Public Enum StmtKind
    Noop
    SetDateFormat
    Query
    Insert
End Enum

''' <summary>One translated statement.</summary>
Public Class PgStatement
    Public Kind As StmtKind
    Public Sql As String
    Public ParamOrder As New List(Of String)      ' $1..$n: lower-case "@name", or ScopeIdentityParam
    Public DateOrder As String
    Public Table As String                        ' INSERT: target table (lower case)
    Public Columns As List(Of String)             ' INSERT: column list (lower case) or Nothing
    Public Names As New Dictionary(Of String, String)   ' PostgreSQL-folded name -> spelling in the statement
    Public CurCmd As UShort = &HC1US                ' TDS DONE CurCmd (SELECT)
    Public IsDdl As Boolean
End Class

Public Class Translator
    Public Const ScopeIdentityParam As String = "@@scope_identity"

    ' T-SQL keywords that can never be a bare column or table name in the program's SQL.
    Private Shared ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "select", "from", "where", "and", "or", "not", "in", "is", "null", "like", "between", "as", "on", "join",
        "left", "right", "inner", "outer", "full", "cross", "group", "by", "order", "having", "asc", "desc",
        "insert", "into", "values", "update", "set", "delete", "create", "table", "view", "drop", "alter",
        "primary", "key", "default", "constraint", "unique", "foreign", "references", "check", "identity",
        "distinct", "top", "union", "all", "case", "when", "then", "else", "end", "exists", "any", "some",
        "index", "go", "use", "with", "convert", "cast", "escape", "clustered", "nonclustered", "collate",
        "declare", "exec", "execute", "if", "begin", "commit", "rollback", "transaction", "tran", "print",
        "truncate", "database", "procedure", "function", "trigger", "add", "column", "except", "intersect"}

    ' Words PostgreSQL reserves that T-SQL does not: quoted when used as names.
    Private Shared ReadOnly PgOnlyReserved As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "analyse", "analyze", "array", "asymmetric", "both", "current_catalog", "current_role", "do", "false",
        "fetch", "initially", "lateral", "leading", "limit", "localtime", "localtimestamp", "offset", "only",
        "placing", "returning", "symmetric", "trailing", "true", "variadic", "window", "deferrable", "user"}

    Private Shared ReadOnly CompareOps As New HashSet(Of String) From {"=", "<>", "!=", "<", ">", "<=", ">=", "!<", "!>"}

    Public Shared Function IsKeyword(w As String) As Boolean
        Return Keywords.Contains(w)
    End Function

    ''' <summary>How PostgreSQL folds an unquoted name: ASCII letters only.</summary>
    Public Shared Function FoldPg(name As String) As String
        Dim sb As New StringBuilder(name.Length)
        For Each c In name
            sb.Append(If(c >= "A"c AndAlso c <= "Z"c, ChrW(AscW(c) + 32), c))
        Next
        Return sb.ToString()
    End Function

    ' ------------------------------------------------------------------ tokenizer
    Public Shared Function Tokenize(sql As String) As List(Of Tok)
        Dim toks As New List(Of Tok)
        Dim i = 0, line = 1, n = sql.Length
        While i < n
            Dim c = sql(i)
            Dim nx As Char = If(i + 1 < n, sql(i + 1), ChrW(0))
            If c = vbLf Then line += 1 : i += 1 : Continue While
            If Char.IsWhiteSpace(c) Then i += 1 : Continue While
            If c = "-"c AndAlso nx = "-"c Then
                While i < n AndAlso sql(i) <> vbLf : i += 1 : End While
                Continue While
            End If
            If c = "/"c AndAlso nx = "*"c Then
                Dim depth = 0
                Do
                    If i + 1 < n AndAlso sql(i) = "/"c AndAlso sql(i + 1) = "*"c Then
                        depth += 1 : i += 2
                    ElseIf i + 1 < n AndAlso sql(i) = "*"c AndAlso sql(i + 1) = "/"c Then
                        depth -= 1 : i += 2
                    Else
                        If sql(i) = vbLf Then line += 1
                        i += 1
                    End If
                Loop While depth > 0 AndAlso i < n
                Continue While
            End If
            Dim startLine = line
            ' N'..' and '..' give the same Str token, so a plain literal keeps every character.
            ' SQL Server would convert a non-N literal to the database code page, which loses
            ' characters that page cannot hold.
            If c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso nx = "'"c) Then
                If c <> "'"c Then i += 1
                i += 1
                Dim sb As New StringBuilder()
                ' Here a string with no closing quote just runs to the end of the batch. SQL
                ' Server rejects it with an unclosed quotation mark error.
                While i < n
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then
                            sb.Append("'"c) : i += 2 : Continue While
                        End If
                        i += 1 : Exit While
                    End If
                    If sql(i) = vbLf Then line += 1
                    sb.Append(sql(i)) : i += 1
                End While
                toks.Add(New Tok(TokKind.Str, sb.ToString(), startLine) With {.EndLine = line})
                Continue While
            End If
            ' Double-quoted text is always an identifier here, and SET QUOTED_IDENTIFIER becomes a
            ' no-op. In SQL Server that setting decides whether "..." is a name or a string.
            If c = "["c OrElse c = """"c Then
                Dim close = If(c = "["c, "]"c, """"c)
                i += 1
                Dim sb As New StringBuilder()
                While i < n
                    If sql(i) = close Then
                        If i + 1 < n AndAlso sql(i + 1) = close Then sb.Append(close) : i += 2 : Continue While
                        i += 1 : Exit While
                    End If
                    sb.Append(sql(i)) : i += 1
                End While
                toks.Add(New Tok(TokKind.QIdent, sb.ToString(), startLine))
                Continue While
            End If
            If c = "@"c Then
                Dim j = i + 1
                Dim kind = TokKind.Param
                If nx = "@"c Then kind = TokKind.GlobalVar : j += 1
                While j < n AndAlso IsWordChar(sql(j)) : j += 1 : End While
                toks.Add(New Tok(kind, sql.Substring(i, j - i), line))
                i = j : Continue While
            End If
            If Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(nx)) Then
                Dim j = i
                While j < n AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c) : j += 1 : End While
                If j < n AndAlso (sql(j) = "e"c OrElse sql(j) = "E"c) Then
                    Dim k = j + 1
                    If k < n AndAlso (sql(k) = "+"c OrElse sql(k) = "-"c) Then k += 1
                    If k < n AndAlso Char.IsDigit(sql(k)) Then
                        j = k
                        While j < n AndAlso Char.IsDigit(sql(j)) : j += 1 : End While
                    End If
                End If
                toks.Add(New Tok(TokKind.Num, sql.Substring(i, j - i), line))
                i = j : Continue While
            End If
            If Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                Dim j = i
                While j < n AndAlso IsWordChar(sql(j)) : j += 1 : End While
                toks.Add(New Tok(TokKind.Word, sql.Substring(i, j - i), line))
                i = j : Continue While
            End If
            Select Case c
                Case "("c : toks.Add(New Tok(TokKind.LParen, "(", line))
                Case ")"c : toks.Add(New Tok(TokKind.RParen, ")", line))
                Case ","c : toks.Add(New Tok(TokKind.Comma, ",", line))
                Case "."c : toks.Add(New Tok(TokKind.Dot, ".", line))
                Case ";"c : toks.Add(New Tok(TokKind.Semi, ";", line))
                Case Else
                    Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                    If two = "<>" OrElse two = "!=" OrElse two = "<=" OrElse two = ">=" OrElse two = "!<" OrElse two = "!>" Then
                        toks.Add(New Tok(TokKind.Op, two, line)) : i += 2 : Continue While
                    End If
                    toks.Add(New Tok(TokKind.Op, c.ToString(), line))
            End Select
            i += 1
        End While
        Return toks
    End Function

    Private Shared Function IsWordChar(c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "#"c OrElse c = "$"c OrElse c = "@"c
    End Function

    ' ------------------------------------------------------------------ splitting
    ''' <summary>Splits a batch into statements: at ';', at GO lines, and where a new statement
    ''' keyword starts at parenthesis depth 0 (T-SQL needs no separator).</summary>
    Public Shared Function SplitStatements(toks As List(Of Tok)) As List(Of List(Of Tok))
        Dim result As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim depth = 0
        Dim flush = Sub()
                        If cur.Count > 0 Then result.Add(cur)
                        cur = New List(Of Tok)
                        depth = 0
                    End Sub
        For i = 0 To toks.Count - 1
            Dim t = toks(i)
            ' The batch is split at GO here. SQL Server itself does not know GO, which only client
            ' tools such as sqlcmd treat as a batch separator, and it rejects GO as a syntax
            ' error.
            If t.IsWord("GO") AndAlso (i = 0 OrElse toks(i - 1).EndLine < t.Line) AndAlso
               (i = toks.Count - 1 OrElse toks(i + 1).Line > t.Line OrElse toks(i + 1).Kind = TokKind.Num) Then
                flush()
                ' The count after GO is skipped, so the batch runs once; sqlcmd would run it that
                ' many times.
                If i + 1 < toks.Count AndAlso toks(i + 1).Kind = TokKind.Num AndAlso toks(i + 1).Line = t.Line Then i += 1
                Continue For
            End If
            If t.Kind = TokKind.Semi AndAlso depth = 0 Then flush() : Continue For
            If t.Kind = TokKind.LParen Then depth += 1
            If t.Kind = TokKind.RParen AndAlso depth > 0 Then depth -= 1
            If depth = 0 AndAlso cur.Count > 0 AndAlso StartsStatement(t, cur, If(i > 0, toks(i - 1), Nothing)) Then flush()
            cur.Add(t)
        Next
        flush()
        Return result
    End Function

    Private Shared Function StartsStatement(t As Tok, cur As List(Of Tok), prev As Tok) As Boolean
        If Not t.IsWord("SELECT", "INSERT", "UPDATE", "DELETE", "SET", "CREATE", "ALTER", "DROP", "USE",
                        "DECLARE", "EXEC", "EXECUTE", "PRINT", "TRUNCATE") Then Return False
        Dim first = cur(0)
        ' CREATE VIEW / PROCEDURE / FUNCTION / TRIGGER: the rest of the batch is its body
        If first.IsWord("CREATE", "ALTER") AndAlso cur.Count > 1 Then
            For k = 1 To Math.Min(3, cur.Count - 1)
                If cur(k).IsWord("VIEW", "PROCEDURE", "PROC", "FUNCTION", "TRIGGER") Then Return False
            Next
        End If
        If prev IsNot Nothing AndAlso prev.IsWord("UNION", "ALL", "EXCEPT", "INTERSECT") Then Return False
        If t.IsWord("SELECT") AndAlso first.IsWord("INSERT") Then
            ' INSERT … SELECT is one statement (unless a VALUES list or a SELECT came already)
            For Each x In cur
                If x.IsWord("VALUES", "SELECT") Then Return True
            Next
            Return False
        End If
        If t.IsWord("SET") AndAlso first.IsWord("UPDATE") Then
            For Each x In cur
                If x.IsWord("SET") Then Return True
            Next
            Return False
        End If
        Return True
    End Function

    ' ------------------------------------------------------------------ translation
    Private ReadOnly _declared As HashSet(Of String)
    Private _stmt As PgStatement
    Private _paramIndex As Dictionary(Of String, Integer)

    ''' <param name="declaredParams">lower-case "@name"s the request carries (may be empty)</param>
    Public Sub New(declaredParams As IEnumerable(Of String))
        _declared = New HashSet(Of String)(declaredParams, StringComparer.OrdinalIgnoreCase)
    End Sub

    Public Function TranslateBatch(sql As String) As List(Of PgStatement)
        Dim list As New List(Of PgStatement)
        For Each st In SplitStatements(Tokenize(sql))
            list.Add(Translate(st))
        Next
        Return list
    End Function

    Public Function Translate(toks As List(Of Tok)) As PgStatement
        _stmt = New PgStatement With {.Kind = StmtKind.Query}
        _paramIndex = New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Dim first = toks(0)
        Dim second = If(toks.Count > 1, toks(1), Nothing)

        If first.IsWord("SET") Then
            If second IsNot Nothing AndAlso second.IsWord("DATEFORMAT") AndAlso toks.Count > 2 Then
                _stmt.Kind = StmtKind.SetDateFormat
                _stmt.DateOrder = toks(2).Text.ToLowerInvariant()
            Else
                _stmt.Kind = StmtKind.Noop   ' NOCOUNT, ANSI_NULLS, QUOTED_IDENTIFIER, IDENTITY_INSERT, …
            End If
            Return _stmt
        End If
        ' PRINT is dropped without output here, where SQL Server would return its text as an
        ' informational message. USE and CREATE/ALTER DATABASE change nothing.
        If first.IsWord("USE", "PRINT") OrElse
           (first.IsWord("CREATE", "ALTER") AndAlso second IsNot Nothing AndAlso second.IsWord("DATABASE")) Then
            _stmt.Kind = StmtKind.Noop
            Return _stmt
        End If

        Select Case True
            Case first.IsWord("INSERT") : _stmt.CurCmd = &HC3US
            Case first.IsWord("UPDATE") : _stmt.CurCmd = &HC5US
            Case first.IsWord("DELETE") : _stmt.CurCmd = &HC4US
            Case first.IsWord("CREATE", "ALTER", "DROP", "TRUNCATE") : _stmt.CurCmd = &HC6US : _stmt.IsDdl = True
        End Select

        Dim work = toks
        If first.IsWord("CREATE") AndAlso second IsNot Nothing AndAlso second.IsWord("TABLE") Then
            work = MapCreateTable(toks)
        ElseIf first.IsWord("CREATE", "ALTER") Then
            work = MapCreateView(toks)
        End If
        If first.IsWord("INSERT") Then ParseInsertTarget(toks)
        ' T-SQL's optional INTO / FROM are required by PostgreSQL
        If second IsNot Nothing AndAlso ((first.IsWord("INSERT") AndAlso Not second.IsWord("INTO")) OrElse (first.IsWord("DELETE") AndAlso Not second.IsWord("FROM"))) Then
            work = New List(Of Tok)(work)
            work.Insert(1, New Tok(TokKind.Raw, If(first.IsWord("INSERT"), "INTO", "FROM")))
        End If

        _stmt.Sql = Emit(work, 0, work.Count)
        Return _stmt
    End Function

    Private Sub ParseInsertTarget(toks As List(Of Tok))
        _stmt.Kind = StmtKind.Insert
        Dim i = 1
        If i < toks.Count AndAlso toks(i).IsWord("INTO") Then i += 1
        Dim name As String = Nothing
        While i < toks.Count AndAlso (toks(i).Kind = TokKind.Word OrElse toks(i).Kind = TokKind.QIdent OrElse toks(i).Kind = TokKind.Dot)
            If toks(i).IsWord("VALUES", "SELECT", "DEFAULT") Then Exit While
            If toks(i).Kind <> TokKind.Dot Then name = toks(i).Text
            i += 1
        End While
        If name Is Nothing Then Return
        _stmt.Table = FoldPg(name)
        If i + 1 < toks.Count AndAlso toks(i).Kind = TokKind.LParen AndAlso toks(i + 1).IsIdent Then
            _stmt.Columns = New List(Of String)
            i += 1
            While i < toks.Count AndAlso toks(i).Kind <> TokKind.RParen
                If toks(i).IsIdent Then _stmt.Columns.Add(FoldPg(toks(i).Text))
                i += 1
            End While
        End If
    End Sub

    ''' <summary>CREATE TABLE: column types, IDENTITY, bit defaults.</summary>
    Private Function MapCreateTable(toks As List(Of Tok)) As List(Of Tok)
        Dim out As New List(Of Tok)
        Dim depth = 0
        Dim i = 0
        Dim colIsBit = False
        While i < toks.Count
            Dim t = toks(i)
            If t.Kind = TokKind.LParen Then
                depth += 1
                out.Add(t) : i += 1
                If depth = 1 Then i = MapColumnStart(toks, i, out, colIsBit)
                Continue While
            End If
            If t.Kind = TokKind.RParen Then depth -= 1 : out.Add(t) : i += 1 : Continue While
            If t.Kind = TokKind.Comma AndAlso depth = 1 Then
                out.Add(t) : i += 1
                i = MapColumnStart(toks, i, out, colIsBit)
                Continue While
            End If
            If depth = 1 AndAlso t.IsWord("IDENTITY") Then
                Dim seed = "1", incr = "1"
                i += 1
                If i < toks.Count AndAlso toks(i).Kind = TokKind.LParen Then
                    Dim args = SplitArgs(toks, i, i)   ' i -> after ')'
                    If args.Count > 0 AndAlso args(0).Count > 0 Then seed = String.Join("", args(0).Select(Function(x) x.Text))
                    If args.Count > 1 AndAlso args(1).Count > 0 Then incr = String.Join("", args(1).Select(Function(x) x.Text))
                End If
                ' Because the column becomes GENERATED BY DEFAULT, an explicit value for it is
                ' accepted whether or not IDENTITY_INSERT was set. SQL Server refuses such values
                ' unless IDENTITY_INSERT is ON for that table.
                out.Add(New Tok(TokKind.Raw, $"GENERATED BY DEFAULT AS IDENTITY (START WITH {seed} INCREMENT BY {incr})"))
                Continue While
            End If
            If depth >= 1 AndAlso colIsBit AndAlso t.Kind = TokKind.Num AndAlso (t.Text = "0" OrElse t.Text = "1") AndAlso
               out.Count > 0 AndAlso (out(out.Count - 1).IsWord("DEFAULT") OrElse out(out.Count - 1).Kind = TokKind.LParen) Then
                out.Add(New Tok(TokKind.Raw, If(t.Text = "1", "true", "false"))) : i += 1 : Continue While
            End If
            If depth >= 2 AndAlso t.IsWord("ASC", "DESC") Then i += 1 : Continue While
            If depth = 0 AndAlso t.IsWord("ON", "TEXTIMAGE_ON") AndAlso i > 0 AndAlso toks(i - 1).Kind = TokKind.RParen Then
                i += 2 : Continue While   ' ON [PRIMARY]
            End If
            out.Add(t) : i += 1
        End While
        Return out
    End Function

    ' at the start of a column definition: "name type[(args)]" -> "name pgtype"
    Private Function MapColumnStart(toks As List(Of Tok), i As Integer, out As List(Of Tok), ByRef colIsBit As Boolean) As Integer
        colIsBit = False
        If i + 1 >= toks.Count Then Return i
        If toks(i).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX") OrElse Not toks(i).IsIdent Then Return i
        Dim typeTok = toks(i + 1)
        If typeTok.Kind <> TokKind.Word AndAlso typeTok.Kind <> TokKind.QIdent Then Return i
        If typeTok.IsWord("AS") Then Return i
        out.Add(toks(i))
        Dim j = i + 2
        Dim args As New List(Of String)
        If j < toks.Count AndAlso toks(j).Kind = TokKind.LParen Then
            j += 1
            While j < toks.Count AndAlso toks(j).Kind <> TokKind.RParen
                If toks(j).Kind <> TokKind.Comma Then args.Add(toks(j).Text)
                j += 1
            End While
            j += 1
        End If
        colIsBit = String.Equals(typeTok.Text, "bit", StringComparison.OrdinalIgnoreCase)
        out.Add(New Tok(TokKind.Raw, MapType(typeTok.Text, args)))
        Return j
    End Function

    ''' <summary>CREATE OR ALTER VIEW / ALTER VIEW -> CREATE OR REPLACE VIEW.</summary>
    Private Function MapCreateView(toks As List(Of Tok)) As List(Of Tok)
        Dim out As New List(Of Tok)(toks)
        If toks(0).IsWord("CREATE") AndAlso toks.Count > 3 AndAlso toks(1).IsWord("OR") AndAlso toks(2).IsWord("ALTER") AndAlso toks(3).IsWord("VIEW") Then
            out.RemoveRange(0, 3)
            out.Insert(0, New Tok(TokKind.Raw, "CREATE OR REPLACE"))
        ElseIf toks(0).IsWord("ALTER") AndAlso toks.Count > 1 AndAlso toks(1).IsWord("VIEW") Then
            out.RemoveAt(0)
            out.Insert(0, New Tok(TokKind.Raw, "CREATE OR REPLACE"))
        End If
        For k = out.Count - 2 To 0 Step -1
            If out(k).IsWord("WITH") AndAlso out(k + 1).IsWord("SCHEMABINDING") Then out.RemoveRange(k, 2)
        Next
        Return out
    End Function

    ''' <summary>SQL Server type name (+ length/precision args) -> PostgreSQL type.</summary>
    Public Shared Function MapType(name As String, args As List(Of String)) As String
        Dim a0 = If(args.Count > 0, args(0), Nothing)
        Dim isMax = a0 IsNot Nothing AndAlso a0.Equals("max", StringComparison.OrdinalIgnoreCase)
        Select Case name.ToLowerInvariant()
            Case "int", "integer" : Return "integer"
            Case "bigint" : Return "bigint"
            ' tinyint becomes smallint here, so negative values and values above 255 are stored.
            ' SQL Server would reject them.
            Case "smallint", "tinyint" : Return "smallint"
            Case "bit" : Return "boolean"
            Case "money" : Return "numeric(19,4)"
            Case "smallmoney" : Return "numeric(10,4)"
            Case "float"
                If a0 IsNot Nothing AndAlso Integer.TryParse(a0, Nothing) AndAlso CInt(a0) <= 24 Then Return "real"
                Return "double precision"
            Case "real" : Return "real"
            Case "decimal", "numeric", "dec"
                If args.Count >= 2 Then Return $"numeric({args(0)},{args(1)})"
                If args.Count = 1 Then Return $"numeric({args(0)},0)"
                Return "numeric(18,0)"
            Case "nvarchar", "varchar", "nchar", "char", "character", "sysname"
                Dim pgName = If(name.ToLowerInvariant().EndsWith("char") AndAlso Not name.ToLowerInvariant().Contains("var"), "char", "varchar")
                If name.ToLowerInvariant() = "sysname" Then Return "varchar(128)"
                If isMax OrElse a0 Is Nothing Then Return If(pgName = "char" AndAlso a0 Is Nothing, "char(1)", "text")
                Return $"{pgName}({a0})"
            Case "text", "ntext" : Return "text"
            Case "date" : Return "date"
            ' Precision is capped at 6 because PostgreSQL keeps at most microseconds. SQL Server's
            ' time(7) and datetime2(7) hold 100 ns units, so the seventh digit is lost here.
            Case "time" : Return If(a0 Is Nothing, "time", $"time({Math.Min(6, CInt(a0))})")
            Case "datetime" : Return "timestamp(3)"
            Case "smalldatetime" : Return "timestamp(0)"
            Case "datetime2" : Return If(a0 Is Nothing, "timestamp", $"timestamp({Math.Min(6, CInt(a0))})")
            Case "datetimeoffset" : Return "timestamptz"
            Case "binary", "varbinary", "image", "rowversion", "timestamp" : Return "bytea"
            Case "uniqueidentifier" : Return "uuid"
            Case "xml" : Return "xml"
            Case Else
                Return If(args.Count = 0, name, $"{name}({String.Join(",", args)})")
        End Select
    End Function

    ' splits "( a , b , c )" starting at the '(' into top-level argument token lists; endIndex -> after ')'
    Private Shared Function SplitArgs(toks As List(Of Tok), start As Integer, ByRef endIndex As Integer) As List(Of List(Of Tok))
        Dim args As New List(Of List(Of Tok)) From {New List(Of Tok)}
        Dim depth = 0
        Dim i = start
        While i < toks.Count
            Dim t = toks(i)
            If t.Kind = TokKind.LParen Then
                depth += 1
                If depth > 1 Then args(args.Count - 1).Add(t)
            ElseIf t.Kind = TokKind.RParen Then
                depth -= 1
                If depth = 0 Then i += 1 : Exit While
                args(args.Count - 1).Add(t)
            ElseIf t.Kind = TokKind.Comma AndAlso depth = 1 Then
                args.Add(New List(Of Tok))
            Else
                args(args.Count - 1).Add(t)
            End If
            i += 1
        End While
        endIndex = i
        Return args
    End Function

    ' ------------------------------------------------------------------ emission
    Private Function Emit(toks As List(Of Tok), start As Integer, stop_ As Integer) As String
        Dim sb As New StringBuilder()
        Dim pendingEscape = False
        Dim prevKind As TokKind = TokKind.LParen
        Dim add = Sub(text As String, kind As TokKind)
                      If sb.Length > 0 AndAlso prevKind <> TokKind.LParen AndAlso prevKind <> TokKind.Dot AndAlso
                         kind <> TokKind.RParen AndAlso kind <> TokKind.Comma AndAlso kind <> TokKind.Dot Then sb.Append(" "c)
                      sb.Append(text)
                      prevKind = kind
                  End Sub
        Dim i = start
        While i < stop_
            Dim t = toks(i)
            Dim nx = If(i + 1 < stop_, toks(i + 1), Nothing)
            Dim nx2 = If(i + 2 < stop_, toks(i + 2), Nothing)
            Dim escapeNow = pendingEscape
            pendingEscape = False

            ' dbo. / [dbo]. and db.dbo. prefixes
            If (t.Kind = TokKind.Word OrElse t.Kind = TokKind.QIdent) AndAlso nx IsNot Nothing AndAlso nx.Kind = TokKind.Dot Then
                If String.Equals(t.Text, "dbo", StringComparison.OrdinalIgnoreCase) Then i += 2 : Continue While
                If nx2 IsNot Nothing AndAlso String.Equals(nx2.Text, "dbo", StringComparison.OrdinalIgnoreCase) AndAlso
                   i + 3 < stop_ AndAlso toks(i + 3).Kind = TokKind.Dot Then i += 4 : Continue While
            End If

            Select Case t.Kind
                Case TokKind.Word
                    If t.IsWord("CLUSTERED", "NONCLUSTERED") Then i += 1 : Continue While
                    If t.IsWord("COLLATE") Then i += 2 : Continue While
                    ' SQL Server sorts NULL below every value
                    If t.IsWord("ASC", "DESC") Then add(t.Text & If(t.IsWord("ASC"), " NULLS FIRST", " NULLS LAST"), TokKind.Word) : i += 1 : Continue While
                    If t.IsWord("LIKE") Then
                        add("ILIKE", TokKind.Word)
                        ' The added ESCAPE '' turns off PostgreSQL's default backslash escape in
                        ' patterns, which T-SQL LIKE does not have. A backslash in the pattern
                        ' then matches itself, as in SQL Server.
                        If nx IsNot Nothing AndAlso (nx.Kind = TokKind.Str OrElse nx.Kind = TokKind.Param) AndAlso
                           Not (nx2 IsNot Nothing AndAlso nx2.IsWord("ESCAPE")) Then pendingEscape = True
                        i += 1 : Continue While
                    End If
                    If nx IsNot Nothing AndAlso nx.Kind = TokKind.LParen Then
                        If t.IsWord("ISNULL") Then add("COALESCE", TokKind.Word) : i += 1 : Continue While
                        If t.IsWord("LEN") Then add("LENGTH", TokKind.Word) : i += 1 : Continue While
                        If t.IsWord("GETDATE") AndAlso nx2 IsNot Nothing AndAlso nx2.Kind = TokKind.RParen Then
                            add("LOCALTIMESTAMP", TokKind.Word) : i += 3 : Continue While
                        End If
                        If t.IsWord("SCOPE_IDENTITY") AndAlso nx2 IsNot Nothing AndAlso nx2.Kind = TokKind.RParen Then
                            add($"CAST(${ParamNumber(ScopeIdentityParam)} AS numeric(38,0))", TokKind.Word) : i += 3 : Continue While
                        End If
                        If t.IsWord("CONVERT") Then
                            Dim after As Integer
                            Dim args = SplitArgs(toks, i + 1, after)
                            add(EmitConvert(args), TokKind.Word)
                            i = after : Continue While
                        End If
                        If t.IsWord("CAST") Then
                            Dim after As Integer
                            Dim args = SplitArgs(toks, i + 1, after)
                            add(EmitCast(args(0)), TokKind.Word)
                            i = after : Continue While
                        End If
                    End If
                    If t.IsIdent Then
                        Remember(t.Text, i > start AndAlso toks(i - 1).IsWord("AS"))
                        If PgOnlyReserved.Contains(t.Text) Then
                            add(QuotePg(FoldPg(t.Text)), TokKind.Word)
                        Else
                            add(t.Text, TokKind.Word)
                        End If
                    Else
                        add(t.Text, TokKind.Word)
                    End If
                Case TokKind.QIdent
                    Remember(t.Text, i > start AndAlso toks(i - 1).IsWord("AS"))
                    Dim folded = FoldPg(t.Text)
                    If IsSimpleName(folded) AndAlso Not PgOnlyReserved.Contains(folded) AndAlso Not IsKeyword(folded) Then
                        add(folded, TokKind.Word)
                    Else
                        add(QuotePg(folded), TokKind.Word)
                    End If
                Case TokKind.Str
                    add(QuoteLiteral(t.Text), TokKind.Str)
                Case TokKind.Param
                    add("$" & ParamNumber(t.Text), TokKind.Param)
                Case TokKind.GlobalVar
                    ' Only @@IDENTITY is known here; other globals such as @@ROWCOUNT or @@VERSION
                    ' fail with error 137, though SQL Server answers them. @@IDENTITY also gives
                    ' the same value as SCOPE_IDENTITY(), whereas in SQL Server it can reflect an
                    ' identity inserted by a trigger.
                    If String.Equals(t.Text, "@@IDENTITY", StringComparison.OrdinalIgnoreCase) Then
                        add($"CAST(${ParamNumber(ScopeIdentityParam)} AS numeric(38,0))", TokKind.Word)
                    Else
                        Throw New TSqlError(137, $"Must declare the scalar variable ""{t.Text}"".")
                    End If
                Case TokKind.Num
                    ' a number compared with a column is sent untyped, so that it also matches nvarchar
                    ' columns that hold digits (barkod=100000000001) as SQL Server's implicit conversion does
                    If IsInteger(t.Text) AndAlso IsComparedWithColumn(toks, start, stop_, i, i) Then
                        add(QuoteLiteral(t.Text), TokKind.Str)
                    Else
                        add(t.Text, TokKind.Num)
                    End If
                Case TokKind.Op
                    If t.Text = "-" AndAlso nx IsNot Nothing AndAlso nx.Kind = TokKind.Num AndAlso IsInteger(nx.Text) AndAlso
                       i > start AndAlso toks(i - 1).Kind = TokKind.Op AndAlso CompareOps.Contains(toks(i - 1).Text) AndAlso
                       IsComparedWithColumn(toks, start, stop_, i, i + 1) Then
                        add(QuoteLiteral("-" & nx.Text), TokKind.Str)
                        i += 2 : Continue While
                    End If
                    add(If(t.Text = "!=", "<>", If(t.Text = "!<", ">=", If(t.Text = "!>", "<=", t.Text))), TokKind.Op)
                Case Else
                    add(t.Text, t.Kind)
            End Select
            If escapeNow Then sb.Append(" ESCAPE ''")
            i += 1
        End While
        Return sb.ToString()
    End Function

    ' literal (tokens first..last) stands alone on one side of a comparison whose other side is a column
    Private Shared Function IsComparedWithColumn(toks As List(Of Tok), start As Integer, stop_ As Integer, first As Integer, last As Integer) As Boolean
        Dim before = If(first - 1 >= start, toks(first - 1), Nothing)
        Dim after = If(last + 1 < stop_, toks(last + 1), Nothing)
        If before IsNot Nothing AndAlso before.Kind = TokKind.Op AndAlso CompareOps.Contains(before.Text) Then
            If first - 2 >= start AndAlso toks(first - 2).IsIdent Then
                Return after Is Nothing OrElse after.Kind <> TokKind.Op OrElse CompareOps.Contains(after.Text)
            End If
            Return False
        End If
        If after IsNot Nothing AndAlso after.Kind = TokKind.Op AndAlso CompareOps.Contains(after.Text) AndAlso
           last + 2 < stop_ AndAlso toks(last + 2).IsIdent Then
            Return before Is Nothing OrElse before.Kind <> TokKind.Op
        End If
        Return False
    End Function

    Private Shared Function IsInteger(s As String) As Boolean
        If s.Length = 0 Then Return False
        For Each c In s
            If Not Char.IsDigit(c) Then Return False
        Next
        Return True
    End Function

    ' CONVERT(type, expr [, style]); numeric targets read text values as SQL Server does
    Private Function EmitConvert(args As List(Of List(Of Tok))) As String
        If args.Count < 2 OrElse args(0).Count = 0 Then Throw New TSqlError(102, "Incorrect syntax near 'CONVERT'.")
        ' The optional third CONVERT argument, the style, is ignored here, so SQL Server's
        ' formatting by style code is not reproduced.
        Dim typeName = args(0)(0).Text
        Dim typeArgs = args(0).Skip(1).Where(Function(x) x.Kind = TokKind.Num OrElse x.Kind = TokKind.Word).Select(Function(x) x.Text).ToList()
        Dim pgType = MapType(typeName, typeArgs)
        Dim expr = Emit(args(1), 0, args(1).Count)
        Return CastText(expr, pgType)
    End Function

    ' CAST(expr AS type)
    Private Function EmitCast(inner As List(Of Tok)) As String
        Dim asAt = -1
        Dim depth = 0
        For k = 0 To inner.Count - 1
            If inner(k).Kind = TokKind.LParen Then depth += 1
            If inner(k).Kind = TokKind.RParen Then depth -= 1
            If depth = 0 AndAlso inner(k).IsWord("AS") Then asAt = k
        Next
        If asAt < 0 OrElse asAt + 1 >= inner.Count Then Throw New TSqlError(102, "Incorrect syntax near 'CAST'.")
        Dim typeArgs = inner.Skip(asAt + 2).Where(Function(x) x.Kind = TokKind.Num OrElse x.Kind = TokKind.Word).Select(Function(x) x.Text).ToList()
        Dim pgType = MapType(inner(asAt + 1).Text, typeArgs)
        Return CastText(Emit(inner, 0, asAt), pgType)
    End Function

    Private Shared Function CastText(expr As String, pgType As String) As String
        Select Case pgType
            Case "integer", "bigint", "smallint"
                ' Integer targets pass through numeric and TRUNC, so the text '12.7' becomes 12
                ' and '' or blanks become NULL. SQL Server fails on '12.7' with a conversion error
                ' and turns '' into 0.
                Return $"CAST(TRUNC(CAST(NULLIF(BTRIM(CAST(({expr}) AS text)), '') AS numeric)) AS {pgType})"
            Case "double precision", "real"
                Return $"CAST(NULLIF(BTRIM(CAST(({expr}) AS text)), '') AS {pgType})"
            Case Else
                Return $"CAST(({expr}) AS {pgType})"
        End Select
    End Function

    Private Function ParamNumber(name As String) As Integer
        Dim key = name.ToLowerInvariant()
        Dim n As Integer
        If _paramIndex.TryGetValue(key, n) Then Return n
        If key <> ScopeIdentityParam AndAlso Not _declared.Contains(key) Then
            Throw New TSqlError(137, $"Must declare the scalar variable ""{name}"".")
        End If
        _stmt.ParamOrder.Add(key)
        n = _stmt.ParamOrder.Count
        _paramIndex(key) = n
        Return n
    End Function

    Private Sub Remember(name As String, isAlias As Boolean)
        Dim key = FoldPg(name)
        If isAlias OrElse Not _stmt.Names.ContainsKey(key) Then _stmt.Names(key) = name
    End Sub

    Private Shared Function IsSimpleName(s As String) As Boolean
        If s.Length = 0 OrElse Char.IsDigit(s(0)) Then Return False
        For Each c In s
            If Not (Char.IsLetterOrDigit(c) OrElse c = "_"c) Then Return False
        Next
        Return True
    End Function

    Public Shared Function QuotePg(name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function

    Public Shared Function QuoteLiteral(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function
End Class
