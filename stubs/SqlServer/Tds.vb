' SQL Server stand-in: the TDS 7.4 side (pre-login without encryption, login, SQL batches,
' RPC for sp_executesql and stored procedures, transactions, result sets, row counts and errors).
Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text

''' <summary>Little-endian token writer.</summary>
Public Class TdsWriter
    Public ReadOnly Buf As New MemoryStream
    Public Sub U8(v As Integer)
        Buf.WriteByte(CByte(v And &HFF))
    End Sub
    Public Sub U16(v As Integer)
        U8(v) : U8(v >> 8)
    End Sub
    Public Sub I32(v As Integer)
        Buf.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub U32(v As UInteger)
        Buf.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub I64(v As Long)
        Buf.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub
    Public Sub Bytes(b As Byte())
        Buf.Write(b, 0, b.Length)
    End Sub
    Public Sub BVarchar(s As String)
        U8(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarchar(s As String)
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
End Class

Public Class TdsSession
    Private ReadOnly Client As TcpClient
    Private ReadOnly S As NetworkStream
    Private PacketSize As Integer = 4096
    Private Eng As Engine
    Private PacketId As Integer
    Private Reset As Boolean
    Private TranId As Long
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}   ' Latin1_General_CI_AS
    Friend Shared ReadOnly Epoch As New DateTime(1900, 1, 1)

    Private Enum Col
        I2
        I4
        I8
        Bit
        F4
        F8
        Dec
        Dt
        Bin
        NStr
        NMax
    End Enum

    Public Sub New(client As TcpClient)
        Me.Client = client
        S = client.GetStream()
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Integer
                Dim msg = ReadMessage(type)
                If msg Is Nothing Then Exit Do
                ' a pooled connection that is reset rolls back what its last user left open
                If Reset AndAlso TranId <> 0 Then Transaction(8, Nothing)
                Select Case type
                    Case &H12 : PreLogin()
                    Case &H10 : Login(msg)
                    Case &H1 : Batch(msg)
                    Case &H3 : Rpc(msg)
                    Case &HE : Transaction(BitConverter.ToUInt16(msg, SkipHeaders(msg)), New TdsWriter)
                    Case &H6
                        Dim w As New TdsWriter
                        ' An attention signal is acknowledged at once with DONE_ATTN and nothing
                        ' is cancelled, because each request has already been answered in full
                        ' before the next message is read; a real server stops the running batch.
                        WriteDone(w, &HFD, &H20, 0, 0)
                        Send(w)
                    Case Else
                        Dim w As New TdsWriter
                        WriteError(w, New TSqlError(50000, "Request type " & type & " is not supported by the SQL Server stand-in."))
                        WriteDone(w, &HFD, 2, 0, 0)
                        Send(w)
                End Select
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.WriteLine("SqlServer stand-in: connection error: " & ex.ToString())
        Finally
            If Eng IsNot Nothing Then Eng.Close()
            Client.Close()
        End Try
    End Sub

    ' ---------------------------------------------------------------- packets
    Private Function ReadExact(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim got = 0
        While got < n
            Dim k = S.Read(b, got, n - got)
            If k <= 0 Then Return Nothing
            got += k
        End While
        Return b
    End Function

    Private Function ReadMessage(ByRef type As Integer) As Byte()
        Dim ms As New MemoryStream
        Do
            Dim h = ReadExact(8)
            If h Is Nothing Then Return Nothing
            type = h(0)
            ' The reset flag is only used to roll back an open transaction in Run; a real server's
            ' connection reset also clears session settings and temporary objects.
            If ms.Length = 0 Then Reset = (h(1) And &H18) <> 0
            Dim len = (CInt(h(2)) << 8) Or h(3)
            Dim body = ReadExact(len - 8)
            If body Is Nothing Then Return Nothing
            ms.Write(body, 0, body.Length)
            If (h(1) And 1) <> 0 Then Exit Do
        Loop
        Return ms.ToArray()
    End Function

    Private Sub Send(w As TdsWriter)
        Dim data = w.Buf.ToArray()
        Dim chunk = PacketSize - 8
        Dim pos = 0
        Do
            Dim n = Math.Min(chunk, data.Length - pos)
            Dim last = pos + n >= data.Length
            Dim p(n + 7) As Byte
            p(0) = 4 : p(1) = CByte(If(last, 1, 0))
            p(2) = CByte((n + 8) >> 8) : p(3) = CByte((n + 8) And &HFF)
            PacketId = (PacketId + 1) And &HFF
            p(6) = CByte(PacketId)
            Array.Copy(data, pos, p, 8, n)
            S.Write(p, 0, p.Length)
            pos += n
            If last Then Exit Do
        Loop
        S.Flush()
    End Sub

    ' ---------------------------------------------------------------- pre-login and login
    Private Sub PreLogin()
        ' VERSION, ENCRYPTION = NOT_SUP, INSTOPT, THREADID, MARS = off
        Dim opts = New List(Of Tuple(Of Integer, Byte())) From {
            Tuple.Create(0, New Byte() {12, 0, 7, &HD0, 0, 0}),
            Tuple.Create(1, New Byte() {2}),
            Tuple.Create(2, New Byte() {0}),
            Tuple.Create(3, New Byte() {}),
            Tuple.Create(4, New Byte() {0})}
        Dim w As New TdsWriter
        Dim offset = opts.Count * 5 + 1
        For Each o In opts
            w.U8(o.Item1)
            w.U8(offset >> 8) : w.U8(offset)
            w.U8(o.Item2.Length >> 8) : w.U8(o.Item2.Length)
            offset += o.Item2.Length
        Next
        w.U8(&HFF)
        For Each o In opts : w.Bytes(o.Item2) : Next
        Send(w)
    End Sub

    ''' <summary>
    ''' Any login is accepted: the user name and password in the LOGIN7 record are never read or
    ''' checked, unlike a real server, which refuses bad credentials.
    ''' </summary>
    Private Sub Login(msg As Byte())
        Dim requested = BitConverter.ToInt32(msg, 8)
        Dim dbOff = BitConverter.ToUInt16(msg, 68), dbLen = BitConverter.ToUInt16(msg, 70)
        Dim db = If(dbLen > 0, Encoding.Unicode.GetString(msg, dbOff, dbLen * 2), "FalcoWeb")
        Dim w As New TdsWriter
        Try
            Eng = New Engine()
        Catch ex As Exception
            WriteError(w, New TSqlError(4060, "Cannot open database """ & db & """ requested by the login. " & ex.Message))
            WriteDone(w, &HFD, 2, 0, 0)
            Send(w)
            Return
        End Try
        Dim size = If(requested >= 512 AndAlso requested <= 32767, requested, 4096)
        EnvChange(w, 1, db, "master")
        ' collation
        w.U8(&HE3) : w.U16(3 + 5) : w.U8(7) : w.U8(5) : w.Bytes(Collation) : w.U8(0)
        EnvChange(w, 4, size.ToString(), PacketSize.ToString())
        ' LOGINACK
        Dim prog = "Microsoft SQL Server"
        w.U8(&HAD) : w.U16(1 + 4 + 1 + prog.Length * 2 + 4)
        ' The LOGINACK always reports TDS 7.4 and a fixed server version, whatever TDS version the
        ' client asked for; a real server answers with the version it negotiates with the client.
        w.U8(1) : w.Bytes({&H74, 0, 0, 4}) : w.BVarchar(prog) : w.Bytes({12, 0, 7, &HD0})
        WriteDone(w, &HFD, 0, 0, 0)
        Send(w)
        PacketSize = size
    End Sub

    Private Sub EnvChange(w As TdsWriter, type As Integer, nv As String, ov As String)
        w.U8(&HE3) : w.U16(1 + 1 + nv.Length * 2 + 1 + ov.Length * 2)
        w.U8(type) : w.BVarchar(nv) : w.BVarchar(ov)
    End Sub

    ' ---------------------------------------------------------------- requests
    Private Shared Function SkipHeaders(msg As Byte()) As Integer
        If msg.Length >= 4 Then
            Dim total = BitConverter.ToInt32(msg, 0)
            If total >= 4 AndAlso total <= msg.Length Then Return total
        End If
        Return 0
    End Function

    Private Sub Batch(msg As Byte())
        Dim p = SkipHeaders(msg)
        Dim sql = Encoding.Unicode.GetString(msg, p, msg.Length - p)
        Dim results As New List(Of StmtResult)
        Dim err As TSqlError = Nothing
        Try
            Eng.ExecuteBatch(sql, Nothing, results)
        Catch ex As Exception
            err = AsError(ex, sql)
        End Try
        Respond(results, err, False)
    End Sub

    Private Sub Rpc(msg As Byte())
        Dim r As New RpcReader(msg, SkipHeaders(msg))
        Dim results As New List(Of StmtResult)
        Dim err As TSqlError = Nothing
        Dim name = ""
        Try
            Dim nameLen = r.U16()
            If nameLen = &HFFFF Then
                Dim id = r.U16()
                ' Only procedure ID 10 is recognised. Any other ID becomes a name such as "#11"
                ' that is passed on to ExecuteProc, whereas a real server handles those built-in
                ' procedures itself.
                name = If(id = 10, "sp_executesql", "#" & id)
            Else
                name = r.Str(nameLen)
            End If
            r.U16() ' option flags
            Dim args As New List(Of KeyValuePair(Of String, Object))
            While r.Pos < msg.Length AndAlso msg(r.Pos) <> &H80 AndAlso msg(r.Pos) <> &HFF
                Dim pname = r.Str(r.U8())
                ' The status byte is skipped, so output parameters are never sent back as
                ' RETURNVALUE tokens, unlike a real server.
                r.U8() ' status
                args.Add(New KeyValuePair(Of String, Object)(pname, r.Value()))
            End While
            If name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
                Dim values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                For k = 2 To args.Count - 1
                    Dim n = args(k).Key
                    If Not n.StartsWith("@") Then n = "@" & n
                    values(n) = args(k).Value
                Next
                Eng.ExecuteBatch(If(args.Count > 0, CStr(args(0).Value), ""), values, results)
            Else
                Eng.ExecuteProc(name, args, results)
            End If
        Catch ex As Exception
            err = AsError(ex, name)
        End Try
        Respond(results, err, True)
    End Sub

    ' Transaction manager request: begin (5), commit (7) or rollback (8) on the session's connection;
    ' the answer is the transaction's ENVCHANGE (8, 9 or 10) with its descriptor. w Nothing: no answer.
    Private Sub Transaction(kind As Integer, w As TdsWriter)
        ' Only begin, commit and rollback are handled; other transaction manager requests, such as
        ' save or promote, get error 50000 here.
        Dim sql = If(kind = 5, "BEGIN TRANSACTION", If(kind = 7, "COMMIT TRANSACTION", If(kind = 8, "ROLLBACK TRANSACTION", "")))
        Dim err As TSqlError = Nothing
        Try
            If sql = "" Then Throw New TSqlError(50000, "Transaction request " & kind & " is not supported by the SQL Server stand-in.")
            Eng.ExecuteBatch(sql, Nothing, New List(Of StmtResult))
        Catch ex As Exception
            err = AsError(ex, sql)
        End Try
        Dim id = TranId
        ' The descriptor is always 1 while a transaction is open and 0 after it ends; a real
        ' server hands out a distinct descriptor for each transaction.
        If err Is Nothing Then TranId = If(kind = 5, 1, 0)
        If w Is Nothing Then Return
        If err Is Nothing Then
            w.U8(&HE3) : w.U16(11) : w.U8(If(kind = 5, 8, kind + 2))
            If kind = 5 Then w.U8(8) : w.I64(TranId) : w.U8(0) Else w.U8(0) : w.U8(8) : w.I64(id)
            WriteDone(w, &HFD, 0, 0, 0)
        Else
            WriteError(w, err)
            WriteDone(w, &HFD, 2, 0, 0)
        End If
        Send(w)
    End Sub

    Private Shared Function AsError(ex As Exception, sql As String) As TSqlError
        If TypeOf ex Is TSqlError Then
            Console.WriteLine("SqlServer stand-in: error " & DirectCast(ex, TSqlError).Number & ": " & ex.Message)
            Return DirectCast(ex, TSqlError)
        End If
        Console.WriteLine("SqlServer stand-in: " & ex.GetType().Name & ": " & ex.Message & " [" & sql & "]")
        Return New TSqlError(50000, ex.Message)
    End Function

    ' ---------------------------------------------------------------- responses
    Private Sub Respond(results As List(Of StmtResult), err As TSqlError, inProc As Boolean)
        Dim w As New TdsWriter
        Dim token = If(inProc, &HFF, &HFD)
        For k = 0 To results.Count - 1
            Dim r = results(k)
            If r.Rows IsNot Nothing Then WriteRows(w, r.Rows)
            Dim more = inProc OrElse err IsNot Nothing OrElse k < results.Count - 1
            WriteDone(w, token, If(r.Count >= 0, &H10, 0) Or If(more, 1, 0), r.CurCmd, Math.Max(r.Count, 0))
        Next
        If err IsNot Nothing Then
            WriteError(w, err)
            WriteDone(w, token, 2 Or If(inProc, 1, 0), 0, 0)
        End If
        If inProc Then
            ' The return status is fixed at 0 on success and -6 on error rather than the value the
            ' procedure itself returns, as a real server would send.
            w.U8(&H79) : w.I32(If(err Is Nothing, 0, -6))
            WriteDone(w, &HFE, If(err Is Nothing, 0, 2), 0, 0)
        ElseIf results.Count = 0 AndAlso err Is Nothing Then
            WriteDone(w, &HFD, 0, 0, 0)
        End If
        Send(w)
    End Sub

    Private Shared Sub WriteDone(w As TdsWriter, token As Integer, status As Integer, curCmd As Integer, count As Long)
        w.U8(token) : w.U16(status) : w.U16(curCmd) : w.I64(count)
    End Sub

    Private Shared Sub WriteError(w As TdsWriter, e As TSqlError)
        Dim msg = e.Message
        If msg.Length > 4000 Then msg = msg.Substring(0, 4000)
        Dim server = "FALCOSQL"
        w.U8(&HAA)
        w.U16(4 + 1 + 1 + 2 + msg.Length * 2 + 1 + server.Length * 2 + 1 + 4)
        ' Severity is always 16, state and line number are always 1, and the server name is fixed;
        ' a real server reports each error's own severity, state and line.
        w.I32(e.Number) : w.U8(1) : w.U8(16)
        w.UsVarchar(msg) : w.BVarchar(server) : w.BVarchar("") : w.I32(1)
    End Sub

    Private Shared Function KindOf(pgType As String, rs As ResultSet, k As Integer) As Col
        Select Case pgType
            Case "integer" : Return Col.I4
            Case "smallint" : Return Col.I2
            Case "bigint" : Return Col.I8
            Case "boolean" : Return Col.Bit
            Case "double precision" : Return Col.F8
            Case "real" : Return Col.F4
            Case "bytea" : Return Col.Bin
        End Select
        If pgType.StartsWith("numeric") Then Return Col.Dec
        If pgType.StartsWith("timestamp") OrElse pgType = "date" Then Return Col.Dt
        For Each row In rs.Rows
            Dim s = TryCast(row(k), String)
            If s IsNot Nothing AndAlso s.Length > 4000 Then Return Col.NMax
        Next
        Return Col.NStr
    End Function

    Private Shared Sub WriteRows(w As TdsWriter, rs As ResultSet)
        Dim n = rs.Names.Count
        Dim kinds(n - 1) As Col
        Dim scales(n - 1) As Integer
        w.U8(&H81) : w.U16(n)
        For k = 0 To n - 1
            kinds(k) = KindOf(rs.Types(k), rs, k)
            ' Every column is sent with user type 0 and marked nullable, whatever its data,
            ' whereas a real server reports each column's actual nullability.
            w.U32(0) : w.U16(&H1 Or &H8)
            Select Case kinds(k)
                Case Col.I2 : w.U8(&H26) : w.U8(2)
                Case Col.I4 : w.U8(&H26) : w.U8(4)
                Case Col.I8 : w.U8(&H26) : w.U8(8)
                Case Col.Bit : w.U8(&H68) : w.U8(1)
                Case Col.F4 : w.U8(&H6D) : w.U8(4)
                Case Col.F8 : w.U8(&H6D) : w.U8(8)
                ' Date and time columns always go out as 8-byte datetime, so values lose precision
                ' to 1/300 second, where a real server keeps the precision of datetime2 or date
                ' columns.
                Case Col.Dt : w.U8(&H6F) : w.U8(8)
                Case Col.Dec
                    For Each row In rs.Rows
                        If TypeOf row(k) Is Decimal Then scales(k) = Math.Max(scales(k), (Decimal.GetBits(CDec(row(k)))(3) >> 16) And &HFF)
                    Next
                    scales(k) = Math.Min(scales(k), 20)
                    w.U8(&H6C) : w.U8(17) : w.U8(38) : w.U8(scales(k))
                Case Col.Bin : w.U8(&HA5) : w.U16(&HFFFF)
                Case Col.NStr : w.U8(&HE7) : w.U16(8000) : w.Bytes(Collation)
                Case Col.NMax : w.U8(&HE7) : w.U16(&HFFFF) : w.Bytes(Collation)
            End Select
            w.BVarchar(rs.Names(k))
        Next
        For Each row In rs.Rows
            w.U8(&HD1)
            For k = 0 To n - 1
                WriteValue(w, kinds(k), scales(k), row(k))
            Next
        Next
    End Sub

    Private Shared Sub WriteValue(w As TdsWriter, kind As Col, scale As Integer, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case kind
            Case Col.I2, Col.I4, Col.I8, Col.Bit, Col.F4, Col.F8, Col.Dt, Col.Dec
                If isNull Then w.U8(0) : Return
        End Select
        Select Case kind
            Case Col.I2 : w.U8(2) : w.U16(CShort(v))
            Case Col.I4 : w.U8(4) : w.I32(CInt(v))
            Case Col.I8 : w.U8(8) : w.I64(CLng(v))
            Case Col.Bit : w.U8(1) : w.U8(If(CBool(v), 1, 0))
            Case Col.F4 : w.U8(4) : w.Bytes(BitConverter.GetBytes(CSng(v)))
            Case Col.F8 : w.U8(8) : w.Bytes(BitConverter.GetBytes(CDbl(v)))
            Case Col.Dt
                Dim d = CDate(v)
                Dim days = CInt(Math.Floor((d.Date - Epoch).TotalDays))
                Dim ticks = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                If ticks >= 25920000 Then days += 1 : ticks = 0
                w.U8(8) : w.I32(days) : w.U32(CUInt(ticks))
            Case Col.Dec
                Dim d = Decimal.Round(Convert.ToDecimal(v), scale)
                Dim bits = Decimal.GetBits(d)
                Dim m = New BigInteger(CUInt(bits(2))) * BigInteger.Pow(2, 64) + New BigInteger(CUInt(bits(1))) * BigInteger.Pow(2, 32) + New BigInteger(CUInt(bits(0)))
                m *= BigInteger.Pow(10, scale - ((bits(3) >> 16) And &HFF))
                Dim b = m.ToByteArray()
                w.U8(17) : w.U8(If(d < 0, 0, 1))
                For i = 0 To 15 : w.U8(If(i < b.Length, b(i), 0)) : Next
            Case Col.NStr
                If isNull Then w.U16(&HFFFF) : Return
                Dim b = Encoding.Unicode.GetBytes(AsText(v))
                w.U16(b.Length) : w.Bytes(b)
            Case Col.NMax, Col.Bin
                If isNull Then w.I64(-1) : Return
                Dim b = If(kind = Col.Bin, TryCast(v, Byte()), Encoding.Unicode.GetBytes(AsText(v)))
                If b Is Nothing Then b = Encoding.Unicode.GetBytes(AsText(v))
                w.I64(b.Length)
                If b.Length > 0 Then w.I32(b.Length) : w.Bytes(b)
                w.I32(0)
        End Select
    End Sub

    Private Shared Function AsText(v As Object) As String
        If TypeOf v Is DateTime Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture)
        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
        Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
    End Function
End Class

''' <summary>Reads RPC parameter values (TYPE_INFO and data) from a request.</summary>
Public Class RpcReader
    Private ReadOnly B As Byte()
    Public Pos As Integer
    Private Shared ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)

    Public Sub New(b As Byte(), pos As Integer)
        Me.B = b : Me.Pos = pos
    End Sub

    Public Function U8() As Integer
        Pos += 1
        Return B(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(B, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4
        Return BitConverter.ToInt32(B, Pos - 4)
    End Function
    Public Function Take(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(B, Pos, r, 0, n)
        Pos += n
        Return r
    End Function
    Public Function Str(chars As Integer) As String
        Dim s = Encoding.Unicode.GetString(B, Pos, chars * 2)
        Pos += chars * 2
        Return s
    End Function

    Private Function Plp() As Byte()
        Dim total = BitConverter.ToUInt64(B, Pos)
        Pos += 8
        If total = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            ms.Write(B, Pos, n)
            Pos += n
        Loop
        Return ms.ToArray()
    End Function

    Private Shared Function Int(b As Byte()) As Long
        Select Case b.Length
            Case 1 : Return b(0)
            Case 2 : Return BitConverter.ToInt16(b, 0)
            Case 4 : Return BitConverter.ToInt32(b, 0)
            Case Else : Return BitConverter.ToInt64(b, 0)
        End Select
    End Function

    Private Shared Function DateTimeOf(b As Byte()) As DateTime
        If b.Length = 4 Then Return TdsSession.Epoch.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
        Return TdsSession.Epoch.AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3))
    End Function

    Private Shared Function Money(b As Byte()) As Decimal
        If b.Length = 4 Then Return BitConverter.ToInt32(b, 0) / 10000D
        Return ((CLng(BitConverter.ToInt32(b, 0)) << 32) Or BitConverter.ToUInt32(b, 4)) / 10000D
    End Function

    Private Function Date3() As DateTime
        Dim days = B(Pos) Or (CInt(B(Pos + 1)) << 8) Or (CInt(B(Pos + 2)) << 16)
        Pos += 3
        Return New DateTime(1, 1, 1).AddDays(days)
    End Function

    Private Function TimeN(len As Integer, scale As Integer) As TimeSpan
        Dim v As Long = 0
        For i = len - 1 To 0 Step -1 : v = (v << 8) Or B(Pos + i) : Next
        Pos += len
        Return TimeSpan.FromTicks(CLng(v * Math.Pow(10, 7 - scale)))
    End Function

    ''' <summary>Reads TYPE_INFO then the value.</summary>
    Public Function Value() As Object
        Dim t = U8()
        Select Case t
            Case &H1F : Return DBNull.Value
            Case &H30 : Return CByte(U8())
            Case &H32 : Return U8() <> 0
            Case &H34 : Return CShort(Int(Take(2)))
            Case &H38 : Return CInt(Int(Take(4)))
            Case &H7F : Return Int(Take(8))
            Case &H3B : Return BitConverter.ToSingle(Take(4), 0)
            Case &H3E : Return BitConverter.ToDouble(Take(8), 0)
            Case &H3C : Return Money(Take(8))
            Case &H7A : Return Money(Take(4))
            Case &H3D : Return DateTimeOf(Take(8))
            Case &H3A : Return DateTimeOf(Take(4))
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim b = Take(n)
                Select Case t
                    Case &H26
                        Dim v = Int(b)
                        Return If(n = 8, CObj(v), If(n = 2, CObj(CShort(v)), If(n = 1, CObj(CByte(v)), CObj(CInt(v)))))
                    Case &H68 : Return b(0) <> 0
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                    Case &H6E : Return Money(b)
                    Case &H6F : Return DateTimeOf(b)
                    Case Else : Return New Guid(b)
                End Select
            Case &H6A, &H6C
                U8() : U8()
                Dim scale = U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim sign = U8()
                Dim m As New BigInteger(Take(n - 1).Concat({CByte(0)}).ToArray())
                Dim d = CDec(m) / CDec(Math.Pow(10, scale))
                Return If(sign = 0, -d, d)
            Case &H28
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Return Date3()
            Case &H29
                Dim scale = U8(), n = U8()
                If n = 0 Then Return DBNull.Value
                Return TimeN(n, scale)
            Case &H2A, &H2B
                Dim scale = U8(), n = U8()
                If n = 0 Then Return DBNull.Value
                Dim tm = TimeN(If(t = &H2A, n - 3, n - 5), scale)
                Dim d = Date3().Add(tm)
                If t = &H2B Then
                    Dim off = BitConverter.ToInt16(Take(2), 0)
                    Return New DateTimeOffset(d.AddMinutes(off), TimeSpan.FromMinutes(off))
                End If
                Return d
            Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD
                Dim max = U16()
                Dim isText = t <> &HA5 AndAlso t <> &HAD
                If isText Then Take(5)
                Dim b As Byte()
                If max = &HFFFF Then
                    b = Plp()
                Else
                    Dim n = U16()
                    b = If(n = &HFFFF, Nothing, Take(n))
                End If
                If b Is Nothing Then Return DBNull.Value
                If Not isText Then Return b
                Return If(t = &HE7 OrElse t = &HEF, Encoding.Unicode.GetString(b), Ansi.GetString(b))
            Case &H23, &H63, &H22
                I32()
                If t <> &H22 Then Take(5)
                Dim n = I32()
                If n = -1 Then Return DBNull.Value
                Dim b = Take(n)
                If t = &H22 Then Return b
                Return If(t = &H63, Encoding.Unicode.GetString(b), Ansi.GetString(b))
        End Select
        Throw New TSqlError(50000, "Parameter type 0x" & t.ToString("X2") & " is not supported by the SQL Server stand-in.")
    End Function
End Class
