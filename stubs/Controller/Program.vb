' Stands in for the door controllers that NetFalcoLibrary (src/NetFalcoLibrary/NetFalco.vb)
' talks to: a plain UDP responder on 127.0.0.1:2003 (port from the first argument or
' CONTROLLER_PORT). It answers the library's frames as the library reads them and keeps each
' door's settings in memory, so what one command sets another reads back.
'
' Frame (both ways): bytes 0-1 length, 2-3 checksum (sum of bytes 4..end), 4 = 1, 5 = door id,
' 6 = command group, 7 = command, 8 = 1 when data follows; data from byte 9, big-endian.
' A reply goes back to the sender with byte 6 + &H80. Frames with a wrong checksum get no reply;
' the length field is not checked (the library sends a wrong one for two commands).
' Commands:
'   30 01 set date/time        30 02 get date/time (clock runs on from the time set)
'   31 21 set door parameters  31 22 get              31 23 clear
'   3B 01 set alarm parameters 3B 02 get
'   3C 06 set lift time zones  3C 07 get (TZ1 at byte 10, where the library reads it)  3C 08 clear
'   3C 11 set rack parameters (kept per RackAccessNo)  3C 12 get by rack id  3C 13 clear
'   3C 14 pulse door rack      38 01 pulse door
' Other commands get no reply, so the library reports "Time Out".

Imports System.Net
Imports System.Net.Sockets

Module Program

    Class Door
        Public ClockOffset As TimeSpan = TimeSpan.Zero
        Public DoorParameter(115) As Byte      ' bytes 9..124 of 31 21
        Public AlarmParameter(50) As Byte      ' bytes 9..59 of 3B 01
        Public LiftZones(63) As Byte           ' TZ1..TZ64
        Public Racks As New Dictionary(Of Integer, Byte())   ' RackAccessNo -> bytes 9..34 of 3C 11
        Public DoorPulses As Integer
        Public RackPulses As Integer
    End Class

    ReadOnly Doors As New Dictionary(Of Byte, Door)

    Sub Main(args As String())
        Dim port As Integer = 2003
        If args.Length > 0 Then
            port = CInt(args(0))
        ElseIf Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("CONTROLLER_PORT")) Then
            port = CInt(Environment.GetEnvironmentVariable("CONTROLLER_PORT"))
        End If

        Using udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, port))
            Console.WriteLine("Controller stand-in listening on udp 127.0.0.1:" & port)
            While True
                Dim remote As New IPEndPoint(IPAddress.Any, 0)
                Dim frame As Byte()
                Try
                    frame = udp.Receive(remote)
                Catch ex As SocketException
                    ' A reply to a client that has gone already comes back as a reset; carry on.
                    Continue While
                End Try
                Dim reply = Answer(frame)
                Console.WriteLine(remote.ToString() & " " & BitConverter.ToString(frame, 0, Math.Min(frame.Length, 9)) &
                                  If(reply Is Nothing, " (no reply)", " -> " & reply.Length & " bytes"))
                If reply IsNot Nothing Then udp.Send(reply, reply.Length, remote)
            End While
        End Using
    End Sub

    Function Answer(frame As Byte()) As Byte()
        If frame.Length < 9 OrElse frame(4) <> 1 Then Return Nothing
        If (frame(2) * 256 + frame(3)) <> (CheckSum(frame) And &HFFFF) Then Return Nothing

        Dim id = frame(5)
        If Not Doors.ContainsKey(id) Then Doors(id) = New Door
        Dim d = Doors(id)
        Dim group = frame(6), command = frame(7)

        Select Case group * 256 + command
            Case &H3001 ' set date/time
                Dim t As New DateTime(Word(frame, 9), frame(11), frame(12), frame(13), frame(14), frame(15))
                d.ClockOffset = t - DateTime.Now
                Return MakeReply(frame, Nothing)
            Case &H3002 ' get date/time
                Dim t = DateTime.Now + d.ClockOffset
                Return MakeReply(frame, {CByte(t.Year >> 8), CByte(t.Year And &HFF), CByte(t.Month), CByte(t.Day),
                                     CByte(t.Hour), CByte(t.Minute), CByte(t.Second)})
            Case &H3121 ' set door parameters
                Take(frame, d.DoorParameter)
                Return MakeReply(frame, Nothing)
            Case &H3122
                Return MakeReply(frame, d.DoorParameter)
            Case &H3123
                Array.Clear(d.DoorParameter, 0, d.DoorParameter.Length)
                Return MakeReply(frame, Nothing)
            Case &H3B01 ' set alarm parameters
                Take(frame, d.AlarmParameter)
                Return MakeReply(frame, Nothing)
            Case &H3B02
                Return MakeReply(frame, d.AlarmParameter)
            Case &H3C06 ' set lift time zones
                Take(frame, d.LiftZones)
                Return MakeReply(frame, Nothing)
            Case &H3C07 ' one spare byte before TZ1
                Dim data(64) As Byte
                Array.Copy(d.LiftZones, 0, data, 1, 64)
                Return MakeReply(frame, data)
            Case &H3C08
                Array.Clear(d.LiftZones, 0, d.LiftZones.Length)
                Return MakeReply(frame, Nothing)
            Case &H3C11 ' set rack parameters
                Dim rack(25) As Byte
                Take(frame, rack)
                d.Racks(rack(0) * 256 + rack(1)) = rack
                Return MakeReply(frame, Nothing)
            Case &H3C12 ' get rack parameters of rack id (bytes 9-10)
                If frame.Length < 11 Then Return Nothing
                Dim rackId = Word(frame, 9)
                Dim rack As Byte() = Nothing
                If Not d.Racks.TryGetValue(rackId, rack) Then
                    ReDim rack(25)
                    rack(0) = CByte(rackId >> 8) : rack(1) = CByte(rackId And &HFF)
                End If
                Return MakeReply(frame, rack)
            Case &H3C13
                d.Racks.Clear()
                Return MakeReply(frame, Nothing)
            Case &H3C14
                d.RackPulses += 1
                Return MakeReply(frame, Nothing)
            Case &H3801
                d.DoorPulses += 1
                Return MakeReply(frame, Nothing)
        End Select
        Return Nothing
    End Function

    ' Copies the request's data (from byte 9) into a door's record.
    Sub Take(frame As Byte(), record As Byte())
        Array.Copy(frame, 9, record, 0, Math.Max(0, Math.Min(record.Length, frame.Length - 9)))
    End Sub

    Function Word(frame As Byte(), at As Integer) As Integer
        Return frame(at) * 256 + frame(at + 1)
    End Function

    Function CheckSum(frame As Byte()) As Integer
        Dim sum = 0
        For i = 4 To frame.Length - 1
            sum += frame(i)
        Next
        Return sum
    End Function

    ' The reply to a request: its header with the group's high bit set, then data if any.
    Function MakeReply(request As Byte(), data As Byte()) As Byte()
        Dim n = 9 + If(data Is Nothing, 0, data.Length)
        Dim reply(n - 1) As Byte
        reply(0) = CByte(n >> 8) : reply(1) = CByte(n And &HFF)
        reply(4) = 1
        reply(5) = request(5)
        reply(6) = CByte(request(6) Or &H80)
        reply(7) = request(7)
        If data IsNot Nothing Then
            reply(8) = 1
            Array.Copy(data, 0, reply, 9, data.Length)
        End If
        Dim sum = CheckSum(reply)
        reply(2) = CByte((sum >> 8) And &HFF) : reply(3) = CByte(sum And &HFF)
        Return reply
    End Function

End Module
