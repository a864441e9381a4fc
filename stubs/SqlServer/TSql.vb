' SQL Server stand-in: reads T-SQL (tokens, statements) and rewrites it for PostgreSQL,
' keeping SQL Server's results (case-insensitive names and text, TOP, CONVERT, DATEDIFF...).
Imports System.Globalization
Imports System.Text

Public Enum TK
    Ident
    Num
    Str
    Param
    SysVar
    Op
    Raw
End Enum

Public Class Tok
    Public Kind As TK
    Public Text As String
    Public Quoted As Boolean

    Public Sub New(kind As TK, text As String, Optional quoted As Boolean = False)
        Me.Kind = kind : Me.Text = text : Me.Quoted = quoted
    End Sub

    Public Function IsWord(ParamArray words() As String) As Boolean
        If Kind <> TK.Ident OrElse Quoted Then Return False
        For Each w In words
            If String.Equals(Text, w, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    Public Function IsOp(s As String) As Boolean
        Return Kind = TK.Op AndAlso Text = s
    End Function

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class

''' <summary>An error reported to the client as a SQL Server error.</summary>
Public Class TSqlError
    Inherits Exception
    Public Number As Integer
    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

''' <summary>A stored procedure as CREATE PROCEDURE gave it.</summary>
Public Class ProcDef
    Public Name As String
    Public ParamNames As New List(Of String)
    Public Defaults As New List(Of Object)   ' Missing.Value when there is no default
    Public Body As List(Of Tok)
End Class

Public Module TSql
    ' Column names as the schema spelt them, found by the name in any case.
    Public ReadOnly ColumnSpelling As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Procs As New Dictionary(Of String, ProcDef)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly NoDefault As Object = Reflection.Missing.Value

    ' PostgreSQL reserved words that T-SQL code may use as plain names.
    Private ReadOnly PgOnlyReserved As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "limit", "offset", "analyse", "analyze", "array", "asymmetric", "both", "do", "freeze", "ilike",
        "initially", "lateral", "leading", "localtime", "localtimestamp", "notnull", "only", "placing",
        "returning", "similar", "symmetric", "trailing", "variadic", "verbose", "window", "current_role"}

    ' ---------------------------------------------------------------- lexer
    Public Function Lex(sql As String) As List(Of Tok)
        Dim toks As New List(Of Tok)
        Dim i = 0, n = sql.Length
        While i < n
            Dim c = sql(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                While i < n AndAlso sql(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim e = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(e < 0, n, e + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                Dim sb As New StringBuilder
                i += 1
                While i < n
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then
                            sb.Append("'"c) : i += 2
                        Else
                            i += 1 : Exit While
                        End If
                    Else
                        sb.Append(sql(i)) : i += 1
                    End If
                End While
                toks.Add(New Tok(TK.Str, sb.ToString()))
            ElseIf c = "["c Then
                Dim sb As New StringBuilder
                i += 1
                While i < n
                    If sql(i) = "]"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "]"c Then
                            sb.Append("]"c) : i += 2
                        Else
                            i += 1 : Exit While
                        End If
                    Else
                        sb.Append(sql(i)) : i += 1
                    End If
                End While
                toks.Add(New Tok(TK.Ident, sb.ToString(), True))
            ElseIf c = """"c Then
                ' The identifier ends at the next double quote. SQL Server reads a doubled double
                ' quote inside a delimited identifier as one quote character.
                Dim e = sql.IndexOf(""""c, i + 1)
                If e < 0 Then e = n
                toks.Add(New Tok(TK.Ident, sql.Substring(i + 1, e - i - 1), True))
                i = e + 1
            ElseIf c = "0"c AndAlso i + 1 < n AndAlso (sql(i + 1) = "x"c OrElse sql(i + 1) = "X"c) Then
                Dim s = i + 2
                i = s
                While i < n AndAlso Uri.IsHexDigit(sql(i)) : i += 1 : End While
                toks.Add(New Tok(TK.Raw, "'\x" & sql.Substring(s, i - s) & "'::bytea"))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                Dim s = i
                While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso i + 1 < n AndAlso
                    (Char.IsDigit(sql(i + 1)) OrElse ((sql(i + 1) = "-"c OrElse sql(i + 1) = "+"c) AndAlso i + 2 < n AndAlso Char.IsDigit(sql(i + 2)))) Then
                    i += 2
                    While i < n AndAlso Char.IsDigit(sql(i)) : i += 1 : End While
                End If
                toks.Add(New Tok(TK.Num, sql.Substring(s, i - s)))
            ElseIf c = "@"c OrElse Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                Dim s = i
                i += 1
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "#"c OrElse sql(i) = "$"c OrElse sql(i) = "@"c) : i += 1 : End While
                Dim w = sql.Substring(s, i - s)
                If w.StartsWith("@@") Then
                    toks.Add(New Tok(TK.SysVar, w))
                ElseIf w.StartsWith("@") Then
                    toks.Add(New Tok(TK.Param, w))
                Else
                    toks.Add(New Tok(TK.Ident, w))
                End If
            Else
                Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" OrElse two = "!<" OrElse two = "!>" OrElse two = "||" OrElse two = "::" Then
                    toks.Add(New Tok(TK.Op, two)) : i += 2
                Else
                    toks.Add(New Tok(TK.Op, c.ToString())) : i += 1
                End If
            End If
        End While
        Return toks
    End Function

    ''' <summary>Splits a script at lines holding only GO.</summary>
    Public Function SplitGo(script As String) As List(Of String)
        Dim batches As New List(Of String)
        Dim sb As New StringBuilder
        For Each line In script.Replace(vbCr, "").Split(ControlChars.Lf)
            ' Only a bare GO splits batches. sqlcmd also accepts GO followed by a count to repeat
            ' the batch; here that line stays inside the batch text.
            If line.Trim().Equals("GO", StringComparison.OrdinalIgnoreCase) Then
                batches.Add(sb.ToString()) : sb.Clear()
            Else
                sb.AppendLine(line)
            End If
        Next
        batches.Add(sb.ToString())
        Return batches.Where(Function(b) b.Trim() <> "").ToList()
    End Function

    ' ---------------------------------------------------------------- statements
    Private ReadOnly ObjectWords As String() = {"TABLE", "PROC", "PROCEDURE", "VIEW", "INDEX", "FUNCTION", "TRIGGER", "DATABASE", "UNIQUE", "CLUSTERED", "NONCLUSTERED", "SCHEMA", "OR"}

    ''' <summary>Splits a batch into statements (at ';' and where a new statement keyword starts).</summary>
    Public Function SplitStatements(toks As List(Of Tok)) As List(Of List(Of Tok))
        Dim result As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim depth = 0
        For i = 0 To toks.Count - 1
            Dim t = toks(i)
            If t.IsOp("(") Then depth += 1
            If t.IsOp(")") Then depth -= 1
            If depth = 0 AndAlso t.IsOp(";") Then
                If cur.Count > 0 Then result.Add(cur)
                cur = New List(Of Tok)
                Continue For
            End If
            If depth = 0 AndAlso cur.Count > 0 AndAlso StartsStatement(cur, toks, i) Then
                result.Add(cur)
                cur = New List(Of Tok)
            End If
            cur.Add(t)
        Next
        If cur.Count > 0 Then result.Add(cur)
        Return result
    End Function

    Private Function StartsStatement(cur As List(Of Tok), toks As List(Of Tok), i As Integer) As Boolean
        Dim t = toks(i)
        If t.Kind <> TK.Ident OrElse t.Quoted Then Return False
        Dim prev = cur(cur.Count - 1)
        Dim first = cur(0)
        Dim nxt = If(i + 1 < toks.Count, toks(i + 1), Nothing)
        Select Case t.Text.ToUpperInvariant()
            Case "SELECT"
                If prev.IsWord("UNION", "ALL", "EXCEPT", "INTERSECT", "AS") Then Return False
                If first.IsWord("INSERT") AndAlso Not cur.Any(Function(x) x.IsWord("VALUES", "SELECT")) Then Return False
                If first.IsWord("CREATE", "ALTER") AndAlso cur.Count > 1 AndAlso cur(1).IsWord("VIEW") Then Return False
                Return True
            Case "INSERT", "DELETE", "TRUNCATE", "DECLARE", "EXEC", "EXECUTE", "USE", "PRINT", "IF", "WHILE", "RETURN", "COMMIT", "ROLLBACK"
                Return True
            Case "UPDATE"
                Return Not (prev.IsWord("FOR", "ON") OrElse first.IsWord("CREATE") AndAlso cur.Count > 1 AndAlso cur(1).IsWord("TRIGGER"))
            Case "SET"
                If first.IsWord("UPDATE") AndAlso Not cur.Skip(1).Any(Function(x) x.IsWord("SET")) Then Return False
                If prev.IsWord("DELETE", "UPDATE") Then Return False   ' ON DELETE SET NULL
                Return True
            Case "BEGIN"
                Return nxt IsNot Nothing AndAlso nxt.IsWord("TRAN", "TRANSACTION")
            Case "CREATE", "ALTER", "DROP"
                If nxt Is Nothing OrElse Not nxt.IsWord(ObjectWords) Then Return False
                If first.IsWord("ALTER") AndAlso cur.Count > 1 AndAlso cur(1).IsWord("TABLE") AndAlso Not t.IsWord("CREATE") AndAlso nxt.IsWord("INDEX", "CONSTRAINT") Then Return False
                Return True
        End Select
        Return False
    End Function

    ' ---------------------------------------------------------------- literals
    Public Function Lit(v As Object) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return "NULL"
        Select Case True
            Case TypeOf v Is String, TypeOf v Is Char, TypeOf v Is Guid
                ' NUL characters are removed from strings, while SQL Server stores them as part of
                ' the value.
                Return "'" & v.ToString().Replace("'", "''").Replace(ChrW(0), "") & "'"
            Case TypeOf v Is Boolean
                Return If(CBool(v), "1", "0")
            Case TypeOf v Is DateTime
                Return "timestamp '" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture) & "'"
            Case TypeOf v Is DateTimeOffset
                ' Only the local clock time is kept and the offset is dropped, unlike SQL Server's
                ' datetimeoffset, which stores the offset with the value.
                Return "timestamp '" & CType(v, DateTimeOffset).DateTime.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture) & "'"
            Case TypeOf v Is TimeSpan
                Return "'" & CType(v, TimeSpan).ToString() & "'"
            Case TypeOf v Is Byte()
                Return "'\x" & Convert.ToHexString(CType(v, Byte())) & "'::bytea"
            Case TypeOf v Is Double, TypeOf v Is Single
                Return "(" & CDbl(v).ToString("R", CultureInfo.InvariantCulture) & ")"
            Case TypeOf v Is Decimal
                Return "(" & CDec(v).ToString(CultureInfo.InvariantCulture) & ")"
            Case Else
                Return "(" & Convert.ToString(v, CultureInfo.InvariantCulture) & ")"
        End Select
    End Function

    ' ---------------------------------------------------------------- types
    ''' <summary>The PostgreSQL type for a T-SQL type name (args: the "(n)" part or Nothing).</summary>
    Public Function MapType(name As String, args As String) As String
        Select Case name.ToLowerInvariant()
            Case "int", "integer" : Return "integer"
            Case "bigint" : Return "bigint"
            ' tinyint becomes smallint, which accepts negative numbers and numbers above 255 that
            ' SQL Server's tinyint (0 to 255) rejects.
            Case "smallint", "tinyint" : Return "smallint"
            Case "bit" : Return "boolean"
            ' A size such as float(24) is ignored, so the column is always double precision. SQL
            ' Server stores float(1) to float(24) as the 4-byte real.
            Case "float", "double" : Return "double precision"
            Case "real" : Return "real"
            Case "decimal", "numeric", "dec" : Return "numeric" & If(args, "")
            Case "money" : Return "numeric(19,4)"
            Case "smallmoney" : Return "numeric(10,4)"
            ' Lengths such as varchar(10) are dropped, so a value longer than the declared length
            ' is stored whole. SQL Server raises a truncation error instead. Values of char(n) are
            ' also not padded with spaces, as SQL Server pads them.
            Case "char", "varchar", "nchar", "nvarchar", "text", "ntext", "sysname", "xml", "character" : Return "citext"
            ' SQL Server's datetime rounds to steps of about 3 ms and smalldatetime rounds to the
            ' minute. timestamp keeps microseconds, so stored values can differ from SQL Server's.
            Case "datetime", "smalldatetime", "datetime2" : Return "timestamp"
            Case "datetimeoffset" : Return "timestamptz"
            Case "date" : Return "date"
            Case "time" : Return "time"
            ' rowversion becomes a plain bytea column that gets no value of its own on insert or
            ' update, unlike SQL Server, which fills it automatically.
            Case "image", "binary", "varbinary", "rowversion" : Return "bytea"
            Case "uniqueidentifier" : Return "uuid"
            Case "sql_variant" : Return "text"
        End Select
        Return Nothing
    End Function

    Private Function IsStringType(name As String) As Boolean
        Return MapType(name, Nothing) = "citext"
    End Function

    Private Function IsDateType(name As String) As Boolean
        Dim m = MapType(name, Nothing)
        Return m = "timestamp" OrElse m = "date" OrElse m = "timestamptz"
    End Function

    ' ---------------------------------------------------------------- rewriting
    Public Class Rewritten
        Public Sql As String
        Public Verb As String          ' SELECT, INSERT, UPDATE, DELETE, ...
        Public Original As List(Of Tok)
    End Class

    Public Class Ctx
        Public Params As IDictionary(Of String, Object)
        Public LastRowCount As Long
    End Class

    Private Function Match(toks As List(Of Tok), open As Integer) As Integer
        Dim d = 0
        For j = open To toks.Count - 1
            If toks(j).IsOp("(") Then d += 1
            If toks(j).IsOp(")") Then
                d -= 1
                If d = 0 Then Return j
            End If
        Next
        Throw New TSqlError(102, "Incorrect syntax near '('.")
    End Function

    ''' <summary>Splits toks(from..to) at top-level commas.</summary>
    Private Function SplitArgs(toks As List(Of Tok), from As Integer, [to] As Integer) As List(Of List(Of Tok))
        Dim args As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim d = 0
        For j = from To [to]
            Dim t = toks(j)
            If t.IsOp("(") Then d += 1
            If t.IsOp(")") Then d -= 1
            If d = 0 AndAlso t.IsOp(",") Then
                args.Add(cur) : cur = New List(Of Tok)
            Else
                cur.Add(t)
            End If
        Next
        If cur.Count > 0 OrElse args.Count > 0 Then args.Add(cur)
        Return args
    End Function

    Private Function R(text As String) As Tok
        Return New Tok(TK.Raw, text)
    End Function

    ''' <summary>Reads a type at toks(i): name and optional (args); returns the PostgreSQL type, moves i past it.</summary>
    Private Function ReadType(toks As List(Of Tok), ByRef i As Integer, ByRef tsqlName As String) As String
        tsqlName = toks(i).Text
        i += 1
        If tsqlName.Equals("double", StringComparison.OrdinalIgnoreCase) AndAlso i < toks.Count AndAlso toks(i).IsWord("precision") Then i += 1
        Dim args As String = Nothing
        If i < toks.Count AndAlso toks(i).IsOp("(") Then
            Dim e = Match(toks, i)
            args = "(" & String.Join(",", toks.Skip(i + 1).Take(e - i - 1).Where(Function(t) Not t.IsOp(",")).Select(Function(t) t.Text)) & ")"
            i = e + 1
        End If
        Return If(MapType(tsqlName, args), tsqlName)
    End Function

    ''' <summary>Rewrites one statement's tokens for PostgreSQL.</summary>
    Public Function Rewrite(stmt As List(Of Tok), ctx As Ctx) As Rewritten
        Dim res As New Rewritten With {.Original = stmt, .Verb = stmt(0).Text.ToUpperInvariant()}
        Dim toks = stmt
        ' #temp tables
        Dim isTempCreate = False
        If stmt(0).IsWord("CREATE") AndAlso stmt.Count > 2 AndAlso stmt(1).IsWord("TABLE") Then
            isTempCreate = stmt(2).Text.StartsWith("#")
            res.Sql = Emit(CreateTable(stmt, ctx))
            If isTempCreate Then res.Sql = "CREATE TEMP " & res.Sql.Substring(7)
            Return res
        End If
        If stmt(0).IsWord("ALTER") AndAlso stmt.Count > 2 AndAlso stmt(1).IsWord("TABLE") Then
            res.Sql = Emit(AlterTable(stmt, ctx))
            Return res
        End If
        If stmt(0).IsWord("CREATE") AndAlso stmt.Any(Function(t) t.IsWord("INDEX")) Then
            res.Sql = Emit(CreateIndex(stmt, ctx))
            Return res
        End If
        If stmt(0).IsWord("DELETE") AndAlso stmt.Count > 1 AndAlso Not stmt(1).IsWord("FROM") Then
            toks = New List(Of Tok)(stmt)
            toks.Insert(1, New Tok(TK.Ident, "FROM"))
        End If
        res.Sql = Emit(Xform(toks, 0, toks.Count - 1, ctx))
        ' TRUNCATE restarts the identity as SQL Server's does
        If stmt(0).IsWord("TRUNCATE") Then res.Sql &= " RESTART IDENTITY"
        Return res
    End Function

    ''' <summary>The general rewrite of toks(from..to).</summary>
    Private Function Xform(toks As List(Of Tok), from As Integer, [to] As Integer, ctx As Ctx) As List(Of Tok)
        Dim o As New List(Of Tok)
        Dim limit As String = Nothing
        Dim i = from
        While i <= [to]
            Dim t = toks(i)
            Dim nxt = If(i + 1 <= [to], toks(i + 1), Nothing)
            Dim isCall = nxt IsNot Nothing AndAlso nxt.IsOp("(") AndAlso t.Kind = TK.Ident AndAlso Not t.Quoted
            If t.IsOp("(") Then
                Dim e = Match(toks, i)
                o.Add(t)
                o.AddRange(Xform(toks, i + 1, e - 1, ctx))
                o.Add(toks(e))
                i = e + 1
                Continue While
            End If
            Select Case t.Kind
                Case TK.Param
                    If ctx.Params Is Nothing OrElse Not ctx.Params.ContainsKey(t.Text) Then
                        Throw New TSqlError(137, "Must declare the scalar variable """ & t.Text & """.")
                    End If
                    o.Add(R(Lit(ctx.Params(t.Text))))
                Case TK.SysVar
                    Select Case t.Text.ToUpperInvariant()
                        Case "@@IDENTITY" : o.Add(R("scope_identity()"))
                        Case "@@ROWCOUNT" : o.Add(R(ctx.LastRowCount.ToString()))
                        Case "@@VERSION" : o.Add(R("'Microsoft SQL Server (stand-in on PostgreSQL)'"))
                        ' @@ERROR is always 0 here, while SQL Server gives the number of the error
                        ' raised by the previous statement.
                        Case "@@ERROR" : o.Add(R("0"))
                        Case Else : Throw New TSqlError(137, "Must declare the scalar variable """ & t.Text & """.")
                    End Select
                Case TK.Str
                    If o.Count > 0 AndAlso o(o.Count - 1).IsWord("AS") Then
                        o.Add(New Tok(TK.Raw, """" & t.Text.Replace("""", """""") & """"))
                    Else
                        o.Add(t)
                    End If
                Case TK.Op
                    If t.Text = "!<" Then
                        o.Add(R(">="))
                    ElseIf t.Text = "!>" Then
                        o.Add(R("<="))
                    Else
                        o.Add(t)
                    End If
                Case TK.Ident
                    ' dbo.Name -> Name
                    If t.Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) AndAlso nxt IsNot Nothing AndAlso nxt.IsOp(".") Then
                        i += 2 : Continue While
                    End If
                    If t.Quoted OrElse Not isCall AndAlso Not KnownWord(t) Then
                        o.Add(t) : i += 1 : Continue While
                    End If
                    Dim w = t.Text.ToUpperInvariant()
                    If w = "TOP" Then isCall = False
                    If isCall Then
                        Dim e = Match(toks, i + 1)
                        Dim args = SplitArgs(toks, i + 2, e - 1)
                        Select Case w
                            Case "ISNULL"
                                o.Add(R("COALESCE")) : o.Add(nxt)
                                o.AddRange(Xform(toks, i + 2, e - 1, ctx)) : o.Add(toks(e))
                                i = e + 1 : Continue While
                            Case "COUNT", "COUNT_BIG"
                                o.Add(R("count")) : o.Add(nxt)
                                o.AddRange(Xform(toks, i + 2, e - 1, ctx)) : o.Add(toks(e))
                                If w = "COUNT" Then o.Add(R("::int"))
                                i = e + 1 : Continue While
                            Case "DATEDIFF", "DATEADD", "DATEPART", "DATENAME"
                                o.Add(R("tsql_" & w.ToLowerInvariant() & "('" & args(0)(0).Text.Replace("'", "") & "'"))
                                For k = 1 To args.Count - 1
                                    o.Add(R(",")) : o.AddRange(XformList(args(k), ctx))
                                Next
                                o.Add(R(")"))
                                i = e + 1 : Continue While
                            ' TRY_CONVERT and TRY_CAST take the same path as CONVERT and CAST, and
                            ' nothing here turns a failed conversion into NULL. SQL Server returns
                            ' NULL when a TRY_ conversion fails.
                            Case "CONVERT", "TRY_CONVERT"
                                Dim p = 0, tn As String = Nothing
                                Dim pg = ReadType(args(0), p, tn)
                                Dim style = If(args.Count > 2, Emit(XformList(args(2), ctx)), "0")
                                o.AddRange(Conversion(tn, pg, XformList(args(1), ctx), style))
                                i = e + 1 : Continue While
                            Case "CAST", "TRY_CAST"
                                Dim inner = toks.GetRange(i + 2, e - i - 2)
                                Dim asAt = -1, d = 0
                                For k = 0 To inner.Count - 1
                                    If inner(k).IsOp("(") Then d += 1
                                    If inner(k).IsOp(")") Then d -= 1
                                    If d = 0 AndAlso inner(k).IsWord("AS") Then asAt = k
                                Next
                                If asAt < 0 Then Throw New TSqlError(102, "Incorrect syntax near 'CAST'.")
                                Dim p = asAt + 1, tn As String = Nothing
                                Dim pg = ReadType(inner, p, tn)
                                o.AddRange(Conversion(tn, pg, XformList(inner.GetRange(0, asAt), ctx), "0"))
                                i = e + 1 : Continue While
                            Case "NEWID"
                                o.Add(R("gen_random_uuid()")) : i = e + 1 : Continue While
                            Case "IIF"
                                o.Add(R("(CASE WHEN ")) : o.AddRange(XformList(args(0), ctx))
                                o.Add(R(" THEN ")) : o.AddRange(XformList(args(1), ctx))
                                o.Add(R(" ELSE ")) : o.AddRange(XformList(args(2), ctx)) : o.Add(R(" END)"))
                                i = e + 1 : Continue While
                        End Select
                        o.Add(t) : i += 1 : Continue While
                    End If
                    Select Case w
                        Case "TOP"
                            ' TOP n / TOP (n) [PERCENT] -> LIMIT n at the end of this SELECT
                            If nxt IsNot Nothing AndAlso nxt.IsOp("(") Then
                                Dim e = Match(toks, i + 1)
                                limit = Emit(Xform(toks, i + 2, e - 1, ctx))
                                i = e + 1
                            Else
                                limit = Emit(Xform(toks, i + 1, i + 1, ctx))
                                i += 2
                            End If
                            ' PERCENT is skipped, so TOP (10) PERCENT returns 10 rows, while SQL
                            ' Server returns 10 percent of the rows.
                            If i <= [to] AndAlso toks(i).IsWord("PERCENT") Then i += 1
                            Continue While
                        Case "INTO"
                            ' SELECT ... INTO #temp makes a temporary table
                            o.Add(t)
                            If nxt IsNot Nothing AndAlso nxt.Text.StartsWith("#") AndAlso toks(from).IsWord("SELECT") Then o.Add(R("TEMP"))
                        Case "UNION", "EXCEPT", "INTERSECT"
                            If limit IsNot Nothing Then o.Add(R("LIMIT " & limit)) : limit = Nothing
                            o.Add(t)
                        Case "COLLATE"
                            Dim cname = If(nxt IsNot Nothing, nxt.Text.ToUpperInvariant(), "")
                            If cname.Contains("_CS") OrElse cname.EndsWith("_BIN") OrElse cname.EndsWith("_BIN2") Then o.Add(R("::text"))
                            i += 2 : Continue While
                        Case "WITH"
                            ' table hints WITH (NOLOCK) are dropped
                            If nxt IsNot Nothing AndAlso nxt.IsOp("(") AndAlso i + 2 <= [to] AndAlso toks(i + 2).IsWord("NOLOCK", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST", "TABLOCK", "TABLOCKX", "READUNCOMMITTED", "INDEX", "NOWAIT", "PAGLOCK", "XLOCK") Then
                                i = Match(toks, i + 1) + 1 : Continue While
                            End If
                            o.Add(t)
                        Case "NOLOCK"
                            ' (NOLOCK) without WITH
                            If o.Count > 0 AndAlso o(o.Count - 1).IsOp("(") AndAlso nxt IsNot Nothing AndAlso nxt.IsOp(")") Then
                                o.RemoveAt(o.Count - 1) : i += 2 : Continue While
                            End If
                            o.Add(t)
                        Case "TRAN", "TRANSACTION"
                            ' BEGIN TRAN / COMMIT TRAN [name]
                            If nxt IsNot Nothing AndAlso nxt.Kind = TK.Ident Then i += 1
                        Case Else
                            o.Add(t)
                    End Select
                Case Else
                    o.Add(t)
            End Select
            i += 1
        End While
        If limit IsNot Nothing Then o.Add(R("LIMIT " & limit))
        Return o
    End Function

    Private Function XformList(toks As List(Of Tok), ctx As Ctx) As List(Of Tok)
        If toks.Count = 0 Then Return New List(Of Tok)
        Return Xform(toks, 0, toks.Count - 1, ctx)
    End Function

    Private Function KnownWord(t As Tok) As Boolean
        Return t.IsWord("TOP", "INTO", "UNION", "EXCEPT", "INTERSECT", "COLLATE", "WITH", "NOLOCK", "TRAN", "TRANSACTION")
    End Function

    ''' <summary>CONVERT/CAST of expr to the type tn (PostgreSQL type pg).</summary>
    Private Function Conversion(tn As String, pg As String, expr As List(Of Tok), style As String) As List(Of Tok)
        Dim o As New List(Of Tok)
        ' In the integer branch, a string such as '1.5' is cast to numeric and truncated to 1. SQL
        ' Server fails when converting that string to int.
        If IsStringType(tn) Then
            o.Add(R("tsql_tostr((")) : o.AddRange(expr) : o.Add(R("), " & style & ")"))
        ElseIf IsDateType(tn) AndAlso pg = "timestamp" Then
            o.Add(R("tsql_todate((")) : o.AddRange(expr) : o.Add(R("), " & style & ")"))
        ElseIf pg = "integer" OrElse pg = "bigint" OrElse pg = "smallint" Then
            ' SQL Server truncates decimals when converting to int
            o.Add(R("CAST(trunc((")) : o.AddRange(expr) : o.Add(R(")::numeric) AS " & pg & ")"))
        Else
            o.Add(R("CAST((")) : o.AddRange(expr) : o.Add(R(") AS " & pg & ")"))
        End If
        Return o
    End Function

    ''' <summary>The tokens of "dbo.Name" / "[Name]" at i as a plain name; moves i past it.</summary>
    Private Function ReadName(toks As List(Of Tok), ByRef i As Integer) As String
        Dim name = toks(i).Text
        i += 1
        While i + 1 < toks.Count AndAlso toks(i).IsOp(".")
            name = toks(i + 1).Text
            i += 2
        End While
        Return name
    End Function

    Private Function Ident(name As String) As Tok
        If name.StartsWith("#") Then name = "tmp_" & name.TrimStart("#"c)
        Return New Tok(TK.Ident, name, True)
    End Function

    ''' <summary>Drops CLUSTERED, ASC/DESC in key lists, WITH (...) options and ON [filegroup].</summary>
    Private Function CleanConstraint(toks As List(Of Tok), ctx As Ctx) As List(Of Tok)
        Dim o As New List(Of Tok)
        Dim i = 0
        While i < toks.Count
            Dim t = toks(i)
            If t.IsWord("CLUSTERED", "NONCLUSTERED") Then
                i += 1
            ElseIf t.IsWord("WITH") AndAlso i + 1 < toks.Count AndAlso toks(i + 1).IsOp("(") Then
                i = Match(toks, i + 1) + 1
            ElseIf t.IsWord("ON") AndAlso i + 1 < toks.Count AndAlso (toks(i + 1).IsWord("PRIMARY") OrElse toks(i + 1).Text.Equals("PRIMARY", StringComparison.OrdinalIgnoreCase)) Then
                i += 2
            ElseIf t.IsOp("(") AndAlso o.Count > 0 AndAlso o(o.Count - 1).IsWord("KEY", "UNIQUE") Then
                Dim e = Match(toks, i)
                o.Add(t)
                For Each k In toks.GetRange(i + 1, e - i - 1)
                    If Not k.IsWord("ASC", "DESC") Then o.Add(k)
                Next
                o.Add(toks(e))
                i = e + 1
            Else
                o.Add(t) : i += 1
            End If
        End While
        Return XformList(o, ctx)
    End Function

    ''' <summary>One column definition "name type [IDENTITY(s,i)] [NULL] [DEFAULT x] ...".</summary>
    Private Function ColumnDef(el As List(Of Tok), ctx As Ctx, table As String, cols As List(Of String)) As List(Of Tok)
        Dim o As New List(Of Tok)
        Dim colName = el(0).Text
        cols.Add(colName)
        SyncLock ColumnSpelling
            If Not ColumnSpelling.ContainsKey(colName) Then ColumnSpelling(colName) = colName
        End SyncLock
        o.Add(Ident(colName))
        Dim i = 1
        If i >= el.Count Then Return o
        If el(i).IsWord("AS") Then
            ' computed column: not kept by the stand-in
            Throw New TSqlError(50000, "Computed columns are not supported by the SQL Server stand-in.")
        End If
        Dim tn As String = Nothing
        Dim pg = ReadType(el, i, tn)
        Dim typeAt = o.Count
        o.Add(R(pg))
        Dim rest As New List(Of Tok)
        While i < el.Count
            Dim t = el(i)
            If t.IsWord("IDENTITY") Then
                Dim seed = "1", inc = "1"
                If i + 1 < el.Count AndAlso el(i + 1).IsOp("(") Then
                    Dim e = Match(el, i + 1)
                    Dim a = SplitArgs(el, i + 2, e - 1)
                    If a.Count > 0 Then seed = Emit(a(0))
                    If a.Count > 1 Then inc = Emit(a(1))
                    i = e + 1
                Else
                    i += 1
                End If
                ' GENERATED BY DEFAULT lets an INSERT supply its own value for the identity
                ' column. SQL Server rejects that unless SET IDENTITY_INSERT is ON for the table.
                rest.Add(R("GENERATED BY DEFAULT AS IDENTITY (START WITH " & seed & " INCREMENT BY " & inc & ")"))
            ElseIf t.IsWord("COLLATE") Then
                Dim cname = el(i + 1).Text.ToUpperInvariant()
                If pg = "citext" AndAlso (cname.Contains("_CS") OrElse cname.Contains("_BIN")) Then o(typeAt) = R("text")
                i += 2
            ElseIf t.IsWord("ROWGUIDCOL", "SPARSE", "CLUSTERED", "NONCLUSTERED") Then
                i += 1
            ElseIf t.IsWord("CONSTRAINT") AndAlso i + 2 < el.Count AndAlso el(i + 2).IsWord("DEFAULT") Then
                i += 2
            Else
                rest.Add(t) : i += 1
            End If
        End While
        o.AddRange(CleanConstraint(rest, ctx))
        Return o
    End Function

    Private Function CreateTable(stmt As List(Of Tok), ctx As Ctx) As List(Of Tok)
        Dim i = 2
        Dim table = ReadName(stmt, i)
        Dim o As New List(Of Tok) From {R("CREATE TABLE"), Ident(table)}
        If i >= stmt.Count OrElse Not stmt(i).IsOp("(") Then Throw New TSqlError(102, "Incorrect syntax near '" & table & "'.")
        Dim e = Match(stmt, i)
        Dim cols As New List(Of String)
        o.Add(R("("))
        Dim first = True
        For Each el In SplitArgs(stmt, i + 1, e - 1)
            If el.Count = 0 Then Continue For
            If Not first Then o.Add(R(","))
            first = False
            If el(0).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX") Then
                o.AddRange(CleanConstraint(el, ctx))
            Else
                o.AddRange(ColumnDef(el, ctx, table, cols))
            End If
        Next
        o.Add(R(")"))
        Return o
    End Function

    Private Function AlterTable(stmt As List(Of Tok), ctx As Ctx) As List(Of Tok)
        Dim i = 2
        Dim table = ReadName(stmt, i)
        Dim o As New List(Of Tok) From {R("ALTER TABLE"), Ident(table)}
        If i >= stmt.Count Then Return o
        If stmt(i).IsWord("ALTER") AndAlso i + 1 < stmt.Count AndAlso stmt(i + 1).IsWord("COLUMN") Then
            Dim col = stmt(i + 2).Text
            Dim p = i + 3, tn As String = Nothing
            Dim pg = ReadType(stmt, p, tn)
            Dim q = """" & col.ToLowerInvariant() & """"
            o.Add(R("ALTER COLUMN " & q & " TYPE " & pg & " USING " & q & "::text::" & pg))
            If pg = "bytea" Then o(o.Count - 1) = R("ALTER COLUMN " & q & " TYPE bytea USING " & q & "::bytea")
            Return o
        End If
        If stmt(i).IsWord("ADD") Then
            ' ADD CONSTRAINT DF_x DEFAULT (v) FOR col
            Dim rest = stmt.GetRange(i + 1, stmt.Count - i - 1)
            Dim forAt = rest.FindIndex(Function(t) t.IsWord("FOR"))
            Dim defAt = rest.FindIndex(Function(t) t.IsWord("DEFAULT"))
            If defAt >= 0 AndAlso forAt > defAt Then
                o.Add(R("ALTER COLUMN")) : o.Add(Ident(rest(forAt + 1).Text)) : o.Add(R("SET DEFAULT"))
                o.AddRange(XformList(rest.GetRange(defAt + 1, forAt - defAt - 1), ctx))
                Return o
            End If
            Dim first = True
            For Each el In SplitArgs(rest, 0, rest.Count - 1)
                If Not first Then o.Add(R(","))
                first = False
                If el(0).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK") Then
                    o.Add(R("ADD")) : o.AddRange(CleanConstraint(el, ctx))
                Else
                    o.Add(R("ADD COLUMN")) : o.AddRange(ColumnDef(el, ctx, table, New List(Of String)))
                End If
            Next
            Return o
        End If
        o.AddRange(CleanConstraint(stmt.GetRange(i, stmt.Count - i), ctx))
        Return o
    End Function

    Private Function CreateIndex(stmt As List(Of Tok), ctx As Ctx) As List(Of Tok)
        ' CREATE [UNIQUE] [NON]CLUSTERED INDEX name ON table (cols) [WITH (...)] [ON fg]
        Dim idx = stmt.FindIndex(Function(t) t.IsWord("INDEX"))
        Dim onAt = stmt.FindIndex(Function(t) t.IsWord("ON"))
        Dim p = onAt + 1
        Dim table = ReadName(stmt, p)
        Dim o As New List(Of Tok) From {R("CREATE")}
        If stmt.Take(idx).Any(Function(t) t.IsWord("UNIQUE")) Then o.Add(R("UNIQUE"))
        o.Add(R("INDEX")) : o.Add(Ident(table & "_" & stmt(idx + 1).Text)) : o.Add(R("ON")) : o.Add(Ident(table))
        ' Only the key list up to its closing parenthesis is kept, so INCLUDE, a WHERE filter and
        ' options are dropped. A filtered unique index therefore enforces uniqueness over all rows
        ' here, while SQL Server checks only the rows the filter selects.
        Dim e = Match(stmt, p)
        o.AddRange(stmt.GetRange(p, e - p + 1).Select(Function(t) If(t.Kind = TK.Ident, Ident(t.Text), t)))
        Return o
    End Function

    ' ---------------------------------------------------------------- procedures
    ''' <summary>CREATE/ALTER PROC[EDURE] name @p type [= default] [OUTPUT], ... AS body</summary>
    Public Function ParseProc(toks As List(Of Tok)) As ProcDef
        Dim i = 0
        While i < toks.Count AndAlso Not toks(i).IsWord("PROC", "PROCEDURE") : i += 1 : End While
        i += 1
        Dim def As New ProcDef With {.Name = ReadName(toks, i)}
        If i < toks.Count AndAlso toks(i).IsOp("(") Then i += 1
        While i < toks.Count AndAlso Not toks(i).IsWord("AS")
            Dim t = toks(i)
            If t.Kind = TK.Param Then
                def.ParamNames.Add(t.Text)
                def.Defaults.Add(NoDefault)
                i += 1
                Dim tn As String = Nothing
                If i < toks.Count AndAlso toks(i).Kind = TK.Ident Then ReadType(toks, i, tn)
                If i < toks.Count AndAlso toks(i).IsOp("=") Then
                    Dim neg = False
                    i += 1
                    If toks(i).IsOp("-") Then neg = True : i += 1
                    Dim d = toks(i)
                    Dim v As Object = Nothing
                    If d.Kind = TK.Str Then
                        v = d.Text
                    ElseIf d.Kind = TK.Num Then
                        v = Decimal.Parse(If(neg, "-", "") & d.Text, NumberStyles.Float, CultureInfo.InvariantCulture)
                    End If
                    def.Defaults(def.Defaults.Count - 1) = v
                    i += 1
                End If
            Else
                i += 1
            End If
        End While
        i += 1
        Dim body = toks.Skip(i).ToList()
        If body.Count >= 2 AndAlso body(0).IsWord("BEGIN") AndAlso body(body.Count - 1).IsWord("END") Then
            body = body.GetRange(1, body.Count - 2)
        End If
        def.Body = body
        Return def
    End Function

    ' ---------------------------------------------------------------- result column names
    ''' <summary>The name SQL Server would give a result column PostgreSQL called pgName.</summary>
    Public Function ColumnName(pgName As String, stmt As List(Of Tok)) As String
        Dim fromAt = -1, d = 0
        For k = 0 To stmt.Count - 1
            If stmt(k).IsOp("(") Then d += 1
            If stmt(k).IsOp(")") Then d -= 1
            If d = 0 AndAlso stmt(k).IsWord("FROM") Then fromAt = k : Exit For
        Next
        Dim selEnd = If(fromAt < 0, stmt.Count - 1, fromAt - 1)
        ' an alias written after AS
        For k = 1 To stmt.Count - 1
            If stmt(k - 1).IsWord("AS") AndAlso (stmt(k).Kind = TK.Ident OrElse stmt(k).Kind = TK.Str) AndAlso
               String.Equals(stmt(k).Text, pgName, StringComparison.OrdinalIgnoreCase) Then Return stmt(k).Text
        Next
        ' a name in the select list (not a function's name)
        For k = 0 To selEnd
            If IsPlainName(stmt, k) AndAlso String.Equals(stmt(k).Text, pgName, StringComparison.OrdinalIgnoreCase) Then Return stmt(k).Text
        Next
        SyncLock ColumnSpelling
            Dim s As String = Nothing
            If ColumnSpelling.TryGetValue(pgName, s) Then Return s
        End SyncLock
        For k = 0 To stmt.Count - 1
            If IsPlainName(stmt, k) AndAlso String.Equals(stmt(k).Text, pgName, StringComparison.OrdinalIgnoreCase) Then Return stmt(k).Text
        Next
        ' an expression without a name has none in SQL Server either
        If pgName = "?column?" OrElse pgName.StartsWith("tsql_") OrElse Unnamed.Contains(pgName) Then Return ""
        For k = 0 To stmt.Count - 2
            If stmt(k).Kind = TK.Ident AndAlso stmt(k + 1).IsOp("(") AndAlso String.Equals(stmt(k).Text, pgName, StringComparison.OrdinalIgnoreCase) Then Return ""
        Next
        Return pgName
    End Function

    Private ReadOnly Unnamed As New HashSet(Of String) From {"trunc", "coalesce", "count", "case", "int4", "int8", "numeric", "text", "bool", "timestamp", "gen_random_uuid", "scope_identity", "getdate"}

    Private Function IsPlainName(stmt As List(Of Tok), k As Integer) As Boolean
        If stmt(k).Kind <> TK.Ident Then Return False
        If Not stmt(k).Quoted AndAlso k + 1 < stmt.Count AndAlso stmt(k + 1).IsOp("(") Then Return False
        Return True
    End Function

    ' ---------------------------------------------------------------- output
    Public Function Emit(toks As List(Of Tok)) As String
        Dim sb As New StringBuilder
        Dim prev As Tok = Nothing
        For Each t In toks
            Dim s As String
            Select Case t.Kind
                Case TK.Str
                    s = "'" & t.Text.Replace("'", "''") & "'"
                Case TK.Ident
                    If t.Quoted Then
                        Dim name = t.Text
                        If name.StartsWith("#") Then name = "tmp_" & name.TrimStart("#"c)
                        s = """" & name.ToLowerInvariant().Replace("""", """""") & """"
                    ElseIf t.Text.StartsWith("#") Then
                        s = "tmp_" & t.Text.TrimStart("#"c).ToLowerInvariant()
                    ElseIf PgOnlyReserved.Contains(t.Text) Then
                        s = """" & t.Text.ToLowerInvariant() & """"
                    Else
                        s = t.Text
                    End If
                Case Else
                    s = t.Text
            End Select
            Dim glue = prev Is Nothing OrElse t.IsOp(".") OrElse prev.IsOp(".") OrElse t.IsOp(",") OrElse t.IsOp(")") OrElse prev.IsOp("(") OrElse
                (t.IsOp("(") AndAlso prev.Kind = TK.Ident AndAlso Not prev.Quoted AndAlso Not prev.IsWord("IN", "AND", "OR", "ON", "NOT", "WHERE", "AS", "VALUES", "FROM", "JOIN", "SELECT", "THEN", "ELSE", "WHEN", "EXISTS", "CASE", "INTO", "BY", "SET", "LIKE", "IS", "BETWEEN", "UNION", "ALL", "DISTINCT"))
            If Not glue Then sb.Append(" "c)
            sb.Append(s)
            prev = t
        Next
        Return sb.ToString()
    End Function
End Module
