' SQL Server stand-in: makes the PostgreSQL database from database/schema.sql and seed.sql,
' and runs T-SQL batches and stored procedures on it through the rewriter (TSql.vb).
Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Npgsql

Public Class ResultSet
    Public Names As New List(Of String)
    Public Types As New List(Of String)
    Public Rows As New List(Of Object())
End Class

''' <summary>What one statement gave: rows, or a row count.</summary>
Public Class StmtResult
    Public Rows As ResultSet
    Public Count As Long = -1
    Public CurCmd As Integer
End Class

Public Class Engine
    Public Shared ConnString As String
    Private ReadOnly Conn As NpgsqlConnection
    Private ReadOnly Ctx As New TSql.Ctx
    Public Shared Log As Boolean = Environment.GetEnvironmentVariable("FALCO_SQL_LOG") = "1"

    Public Sub New(Optional connString As String = Nothing)
        Conn = New NpgsqlConnection(If(connString, Engine.ConnString))
        Conn.Open()
    End Sub

    Public Sub Close()
        Conn.Dispose()
    End Sub

    ' ---------------------------------------------------------------- database setup
    Public Shared Sub Setup(dbDir As String)
        Dim dbName = New NpgsqlConnectionStringBuilder(ConnString).Database
        Dim admin As New NpgsqlConnectionStringBuilder(ConnString) With {.Database = "postgres", .Pooling = False}
        Dim ac As NpgsqlConnection = Nothing
        For attempt = 1 To 60
            Try
                ac = New NpgsqlConnection(admin.ConnectionString)
                ac.Open()
                Exit For
            Catch ex As Exception
                If attempt = 60 Then Throw
                Threading.Thread.Sleep(1000)
            End Try
        Next
        Using ac
            Dim exists As Boolean
            Using c As New NpgsqlCommand("SELECT 1 FROM pg_database WHERE datname = @n", ac)
                c.Parameters.AddWithValue("n", dbName)
                exists = c.ExecuteScalar() IsNot Nothing
            End Using
            If Not exists Then
                Console.WriteLine("SqlServer stand-in: creating database " & dbName)
                Using c As New NpgsqlCommand("CREATE DATABASE """ & dbName & """ ENCODING 'UTF8' TEMPLATE template0", ac) : c.ExecuteNonQuery() : End Using
            End If
            ' date strings are read month first, as SQL Server does under its default language (us_english)
            Using c As New NpgsqlCommand("ALTER DATABASE """ & dbName & """ SET datestyle TO 'ISO, MDY'", ac) : c.ExecuteNonQuery() : End Using
        End Using

        Dim support = File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "pg_support.sql"))
        Dim schemaFile = Path.Combine(dbDir, "schema.sql"), seedFile = Path.Combine(dbDir, "seed.sql")
        Dim schema = If(File.Exists(schemaFile), File.ReadAllText(schemaFile), "")
        Dim seed = If(File.Exists(seedFile), File.ReadAllText(seedFile), "")
        If schema = "" Then Console.WriteLine("SqlServer stand-in: no " & schemaFile)
        Dim hash = Convert.ToHexString(SHA256.HashData(Encoding.UTF8.GetBytes(support & ChrW(0) & schema & ChrW(0) & seed)))

        ' setup runs on its own data source: the main one must load the types (citext) made here
        Dim e As New Engine(New NpgsqlConnectionStringBuilder(ConnString) With {.ApplicationName = "falco-setup", .Pooling = False}.ConnectionString)
        Try
            Dim stored As Object = Nothing
            Try
                stored = e.Scalar("SELECT value FROM tsql_meta WHERE name = 'hash'")
            Catch
            End Try
            If Object.Equals(stored, hash) Then
                ' names and procedures only: the tables are there
                For Each b In TSql.SplitGo(schema)
                    e.Register(b)
                Next
                Console.WriteLine("SqlServer stand-in: database " & dbName & " is up to date")
                Return
            End If
            Console.WriteLine("SqlServer stand-in: building database " & dbName & " from " & dbDir)
            e.Scalar("DROP SCHEMA IF EXISTS public CASCADE")
            e.Scalar("CREATE SCHEMA public")
            For Each part In support.Split(New String() {vbLf & "--;"}, StringSplitOptions.RemoveEmptyEntries)
                If part.Trim() <> "" Then e.Scalar(part)
            Next
            Dim errors = 0
            For Each script In {schema, seed}
                For Each b In TSql.SplitGo(script)
                    errors += e.RunScriptBatch(b)
                Next
            Next
            e.ResyncIdentities(Nothing)
            e.Scalar("INSERT INTO tsql_meta VALUES ('hash', '" & hash & "')")
            Console.WriteLine("SqlServer stand-in: database ready (" & errors & " statement(s) failed)")
        Finally
            e.Close()
        End Try
    End Sub

    Private Function Scalar(sql As String) As Object
        Using c As New NpgsqlCommand(sql, Conn)
            Return c.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Runs a script batch statement by statement, reporting and skipping failures.</summary>
    Private Function RunScriptBatch(batch As String) As Integer
        Dim toks = TSql.Lex(batch)
        If toks.Count = 0 Then Return 0
        If IsProcDefinition(toks) Then
            Dim p = TSql.ParseProc(toks)
            SyncLock TSql.Procs : TSql.Procs(p.Name) = p : End SyncLock
            Return 0
        End If
        Dim errors = 0
        Dim vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For Each stmt In TSql.SplitStatements(toks)
            Try
                RunStatement(stmt, vars)
            Catch ex As Exception
                errors += 1
                Console.WriteLine("SqlServer stand-in: schema/seed statement failed: " & ex.Message & vbLf & "  " & TSql.Emit(stmt))
            End Try
        Next
        Return errors
    End Function

    ''' <summary>Records the names and procedures a batch defines, without running it.</summary>
    Private Sub Register(batch As String)
        Dim toks = TSql.Lex(batch)
        If toks.Count = 0 Then Return
        If IsProcDefinition(toks) Then
            Dim p = TSql.ParseProc(toks)
            SyncLock TSql.Procs : TSql.Procs(p.Name) = p : End SyncLock
            Return
        End If
        For Each stmt In TSql.SplitStatements(toks)
            If stmt(0).IsWord("CREATE", "ALTER") AndAlso stmt.Count > 1 AndAlso stmt(1).IsWord("TABLE") Then
                Try
                    TSql.Rewrite(stmt, Ctx)
                Catch
                End Try
            End If
        Next
    End Sub

    Private Shared Function IsProcDefinition(toks As List(Of Tok)) As Boolean
        If Not toks(0).IsWord("CREATE", "ALTER") Then Return False
        Dim k = 1
        If toks.Count > 2 AndAlso toks(1).IsWord("OR") Then k = 3
        Return toks.Count > k AndAlso toks(k).IsWord("PROC", "PROCEDURE")
    End Function

    ''' <summary>Sets identity sequences past the highest key (after rows came in with explicit keys).</summary>
    Private Sub ResyncIdentities(table As String)
        Dim cols As New List(Of String())
        Using c As New NpgsqlCommand("SELECT table_name, column_name FROM information_schema.columns WHERE is_identity = 'YES' AND table_schema = 'public'" &
                                     If(table Is Nothing, "", " AND table_name = @t"), Conn)
            If table IsNot Nothing Then c.Parameters.AddWithValue("t", table.ToLowerInvariant())
            Using r = c.ExecuteReader()
                While r.Read() : cols.Add({r.GetString(0), r.GetString(1)}) : End While
            End Using
        End Using
        For Each tc In cols
            Scalar(String.Format("SELECT setval(pg_get_serial_sequence('""{0}""', '{1}'), COALESCE((SELECT max(""{1}"") FROM ""{0}""), 0) + 1, false)", tc(0), tc(1)))
        Next
    End Sub

    ' ---------------------------------------------------------------- batches
    ''' <summary>Runs a batch; results go to the list; an error stops the batch and is thrown after them.</summary>
    Public Sub ExecuteBatch(sql As String, params As IDictionary(Of String, Object), results As List(Of StmtResult))
        Dim toks = TSql.Lex(sql)
        If toks.Count = 0 Then Return
        If IsProcDefinition(toks) Then
            Dim p = TSql.ParseProc(toks)
            ' A second CREATE PROCEDURE with a name already recorded quietly replaces the first
            ' here, whereas SQL Server refuses it with error 2714 unless ALTER or CREATE OR ALTER
            ' is used.
            SyncLock TSql.Procs : TSql.Procs(p.Name) = p : End SyncLock
            results.Add(New StmtResult)
            Return
        End If
        ExecuteStatements(toks, If(params, New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)), results)
    End Sub

    Private Shared Function SplitTop(toks As List(Of Tok)) As List(Of List(Of Tok))
        Dim parts As New List(Of List(Of Tok)) From {New List(Of Tok)}
        Dim d = 0
        For Each t In toks
            If t.IsOp("(") Then d += 1
            If t.IsOp(")") Then d -= 1
            If d = 0 AndAlso t.IsOp(",") Then parts.Add(New List(Of Tok)) Else parts(parts.Count - 1).Add(t)
        Next
        Return parts
    End Function

    Private Sub ExecuteStatements(toks As List(Of Tok), params As IDictionary(Of String, Object), results As List(Of StmtResult))
        Dim skip = False
        For Each stmt In TSql.SplitStatements(toks)
            If skip Then skip = False : Continue For
            ' IF condition followed by one statement (no BEGIN...END, no ELSE): the statement runs when the condition holds
            If stmt(0).IsWord("IF") AndAlso stmt.Count > 1 AndAlso Not stmt.Any(Function(t) t.IsWord("BEGIN", "ELSE")) Then
                Dim cond As New List(Of Tok) From {New Tok(TK.Ident, "SELECT"), New Tok(TK.Ident, "CASE"), New Tok(TK.Ident, "WHEN")}
                cond.AddRange(stmt.Skip(1))
                cond.AddRange({New Tok(TK.Ident, "THEN"), New Tok(TK.Num, "1"), New Tok(TK.Ident, "ELSE"), New Tok(TK.Num, "0"), New Tok(TK.Ident, "END")})
                Ctx.Params = params
                skip = CInt(Scalar(TSql.Rewrite(cond, Ctx).Sql)) = 0
                Continue For
            End If
            Dim r = RunStatement(stmt, params)
            If r IsNot Nothing Then results.Add(r)
        Next
    End Sub

    ''' <summary>Runs a stored procedure with the values given by name (or by position when unnamed).</summary>
    Public Sub ExecuteProc(name As String, args As List(Of KeyValuePair(Of String, Object)), results As List(Of StmtResult))
        Dim p As ProcDef = Nothing
        name = name.Split("."c).Last().Trim("["c, "]"c)
        SyncLock TSql.Procs
            If Not TSql.Procs.TryGetValue(name, p) Then Throw New TSqlError(2812, "Could not find stored procedure '" & name & "'.")
        End SyncLock
        Dim values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For k = 0 To args.Count - 1
            Dim n = args(k).Key
            If String.IsNullOrEmpty(n) Then
                If k >= p.ParamNames.Count Then Throw New TSqlError(8144, "Procedure or function " & name & " has too many arguments specified.")
                n = p.ParamNames(k)
            End If
            If Not n.StartsWith("@") Then n = "@" & n
            ' A named argument that matches none of the procedure's parameters is simply added to
            ' the values here, while SQL Server rejects it with error 8145.
            values(n) = args(k).Value
        Next
        For k = 0 To p.ParamNames.Count - 1
            If Not values.ContainsKey(p.ParamNames(k)) Then
                If p.Defaults(k) Is TSql.NoDefault Then
                    Throw New TSqlError(201, "Procedure or function '" & name & "' expects parameter '" & p.ParamNames(k) & "', which was not supplied.")
                End If
                values(p.ParamNames(k)) = p.Defaults(k)
            End If
        Next
        ' local temporary tables the procedure makes (CREATE TABLE #t, SELECT ... INTO #t) end with it, as in SQL Server
        Dim temps As New List(Of String)
        For Each stmt In TSql.SplitStatements(p.Body)
            For k = 1 To stmt.Count - 1
                If stmt(k).Text.StartsWith("#") AndAlso (stmt(0).IsWord("CREATE") AndAlso stmt(k - 1).IsWord("TABLE") OrElse stmt(0).IsWord("SELECT") AndAlso stmt(k - 1).IsWord("INTO")) Then temps.Add(stmt(k).Text)
            Next
        Next
        Try
            ExecuteStatements(p.Body, values, results)
        Finally
            For Each t In temps
                Scalar("DROP TABLE IF EXISTS " & TSql.Emit(New List(Of Tok) From {New Tok(TK.Ident, t)}))
            Next
        End Try
    End Sub

    Private Function RunStatement(stmt As List(Of Tok), Optional params As IDictionary(Of String, Object) = Nothing) As StmtResult
        Dim first = stmt(0)
        ' statements the stand-in answers itself
        If first.IsWord("DECLARE") OrElse (first.IsWord("SET") AndAlso stmt.Count > 2 AndAlso stmt(1).Kind = TK.Param) Then
            ' local variables: DECLARE @a type [= expr], ... / SET @a = expr
            For Each part In SplitTop(stmt.Skip(1).ToList())
                If part.Count = 0 OrElse part(0).Kind <> TK.Param Then Continue For
                Dim eq = part.FindIndex(Function(t) t.IsOp("="))
                Dim value As Object = DBNull.Value
                If eq > 0 Then
                    Dim expr = part.Skip(eq + 1).ToList()
                    expr.Insert(0, New Tok(TK.Ident, "SELECT"))
                    Ctx.Params = params
                    value = Scalar(TSql.Rewrite(expr, Ctx).Sql)
                    If value Is Nothing Then value = DBNull.Value
                ElseIf first.IsWord("SET") Then
                    Continue For
                End If
                ' Assigning to a variable that was never declared works here; SQL Server stops
                ' with error 137 (must declare the scalar variable).
                params(part(0).Text) = value
            Next
            Return Nothing
        End If
        If first.IsWord("SET") Then
            ' SET options other than IDENTITY_INSERT ... OFF have no effect here, so for example
            ' SET NOCOUNT ON still leaves row counts in the results, unlike SQL Server.
            If stmt.Count >= 4 AndAlso stmt(1).IsWord("IDENTITY_INSERT") AndAlso stmt(stmt.Count - 1).IsWord("OFF") Then
                ResyncIdentities(stmt(stmt.Count - 2).Text)
            End If
            Return Nothing
        End If
        ' USE does not switch databases and PRINT sends no message here, unlike SQL Server.
        If first.IsWord("USE", "PRINT", "GO") Then Return Nothing
        If first.IsWord("EXEC", "EXECUTE") Then
            Dim i = 1
            Dim name = stmt(i).Text
            i += 1
            While i + 1 < stmt.Count AndAlso stmt(i).IsOp(".") : name = stmt(i + 1).Text : i += 2 : End While
            Dim args As New List(Of KeyValuePair(Of String, Object))
            Dim rest = stmt.Skip(i).ToList()
            Dim cur As New List(Of Tok)
            rest.Add(New Tok(TK.Op, ","))
            For Each t In rest
                If t.IsOp(",") Then
                    If cur.Count > 0 Then
                        Dim pname As String = Nothing
                        If cur.Count > 2 AndAlso cur(0).Kind = TK.Param AndAlso cur(1).IsOp("=") Then pname = cur(0).Text : cur = cur.Skip(2).ToList()
                        args.Add(New KeyValuePair(Of String, Object)(pname, Scalar(TSql.Rewrite(cur.Prepend(New Tok(TK.Ident, "SELECT")).ToList(), New TSql.Ctx With {.Params = params}).Sql)))
                    End If
                    cur = New List(Of Tok)
                Else
                    cur.Add(t)
                End If
            Next
            Dim results As New List(Of StmtResult)
            ExecuteProc(name, args, results)
            ' Only the procedure's last result reaches the batch's results, while SQL Server
            ' returns every result set the procedure produces.
            Return If(results.Count > 0, results(results.Count - 1), Nothing)
        End If
        If first.IsWord("IF", "WHILE", "RETURN", "BEGIN") AndAlso Not (stmt.Count > 1 AndAlso stmt(1).IsWord("TRAN", "TRANSACTION")) Then
            Throw New TSqlError(50000, "'" & first.Text & "' is not supported by the SQL Server stand-in.")
        End If
        If first.IsWord("DROP") AndAlso stmt.Count > 2 AndAlso stmt(1).IsWord("PROC", "PROCEDURE") Then
            ' A name with no recorded procedure is removed without complaint, whereas SQL Server
            ' raises error 3701 when dropping a procedure that does not exist.
            SyncLock TSql.Procs : TSql.Procs.Remove(stmt(stmt.Count - 1).Text) : End SyncLock
            Return New StmtResult
        End If

        Ctx.Params = params
        Dim rw = TSql.Rewrite(stmt, Ctx)
        If Log Then Console.WriteLine("SQL> " & If(rw.Sql.Length > 600, rw.Sql.Substring(0, 600) & "...", rw.Sql))
        Dim res As New StmtResult
        Select Case rw.Verb
            Case "SELECT" : res.CurCmd = &HC1
            Case "INSERT" : res.CurCmd = &HC3
            Case "DELETE" : res.CurCmd = &HC4
            Case "UPDATE" : res.CurCmd = &HC5
        End Select
        Try
            Using c As New NpgsqlCommand(rw.Sql, Conn)
                Using r = c.ExecuteReader()
                    If r.FieldCount > 0 Then
                        Dim rs As New ResultSet
                        For k = 0 To r.FieldCount - 1
                            rs.Names.Add(TSql.ColumnName(r.GetName(k), stmt))
                            rs.Types.Add(r.GetDataTypeName(k))
                        Next
                        While r.Read()
                            Dim row(r.FieldCount - 1) As Object
                            For k = 0 To r.FieldCount - 1
                                row(k) = ReadValue(r, k)
                            Next
                            rs.Rows.Add(row)
                        End While
                        res.Rows = rs
                        res.Count = rs.Rows.Count
                        res.CurCmd = &HC1
                    ElseIf res.CurCmd <> 0 Then
                        res.Count = Math.Max(r.RecordsAffected, 0)
                    End If
                End Using
            End Using
        Catch ex As PostgresException
            Console.WriteLine("SqlServer stand-in: PostgreSQL said """ & ex.MessageText & """ to: " & If(rw.Sql.Length > 600, rw.Sql.Substring(0, 600) & "...", rw.Sql))
            Throw Translate(ex, rw.Sql, stmt)
        End Try
        If res.Count >= 0 Then Ctx.LastRowCount = res.Count
        Return res
    End Function

    Private Shared Function ReadValue(r As NpgsqlDataReader, k As Integer) As Object
        If r.IsDBNull(k) Then Return DBNull.Value
        Try
            Dim v = r.GetValue(k)
            If TypeOf v Is DateOnly Then Return CType(v, DateOnly).ToDateTime(TimeOnly.MinValue)
            Return v
        Catch ex As InvalidCastException
            Return r.GetFieldValue(Of String)(k)
        Catch ex As OverflowException
            Return r.GetFieldValue(Of String)(k)
        End Try
    End Function

    ''' <summary>A PostgreSQL error as the SQL Server error the code would see.</summary>
    Private Shared Function Translate(ex As PostgresException, sql As String, stmt As List(Of Tok)) As TSqlError
        Dim m = ex.MessageText
        Dim quotedName = Function() As String
                    Dim a = m.IndexOf(""""c), b = m.IndexOf(""""c, a + 1)
                    Dim name = If(a >= 0 AndAlso b > a, m.Substring(a + 1, b - a - 1), "")
                    Dim written = stmt.FirstOrDefault(Function(t) t.Kind = TK.Ident AndAlso String.Equals(t.Text, name.Split("."c).Last(), StringComparison.OrdinalIgnoreCase))
                    Return If(written IsNot Nothing, written.Text, name)
                End Function
        Select Case ex.SqlState
            Case "42P01" : Return New TSqlError(208, "Invalid object name '" & quotedName() & "'.")
            Case "42703" : Return New TSqlError(207, "Invalid column name '" & quotedName() & "'.")
            Case "42883" : Return New TSqlError(195, m)
            ' Every unique violation is reported as a PRIMARY KEY violation 2627, while SQL Server
            ' words unique constraints as UNIQUE KEY and gives 2601 for unique indexes.
            Case "23505" : Return New TSqlError(2627, "Violation of PRIMARY KEY constraint '" & ex.ConstraintName & "'. Cannot insert duplicate key in object '" & ex.TableName & "'. " & m)
            Case "23502" : Return New TSqlError(515, "Cannot insert the value NULL into column '" & ex.ColumnName & "', table '" & ex.TableName & "'; column does not allow nulls. INSERT fails.")
            Case "23503" : Return New TSqlError(547, "The statement conflicted with the FOREIGN KEY constraint. " & m)
            Case "22P02", "22007", "22008" : Return New TSqlError(245, "Conversion failed: " & m)
            Case "22001" : Return New TSqlError(8152, "String or binary data would be truncated.")
            Case "22012" : Return New TSqlError(8134, "Divide by zero error encountered.")
            Case "42P07" : Return New TSqlError(2714, "There is already an object named '" & quotedName() & "' in the database.")
            Case "42601" : Return New TSqlError(102, "Incorrect syntax: " & m)
        End Select
        ' PostgreSQL errors without a mapping above come back as 50000 with PostgreSQL's own
        ' message text, not the SQL Server error number and wording.
        Return New TSqlError(50000, m)
    End Function
End Class
