Imports System.Text
Imports System.Net.Sockets
Imports System.Net
Imports System.Threading

''' <summary>
''' Talks to door controllers over UDP. Each J* method builds a request packet, stamps a checksum
''' with GetByteCheckSum, sends it to port 2003 of the given IP, then polls ReceivedStatus. The
''' background receive loop sets that flag to 1 on any incoming datagram. Replies the loop
''' recognises are decoded by GetBufferData into the cached p* fields, and the Get methods copy
''' those fields into their ByRef argument. All requests share the one socket, flag and caches, so
''' calls on one instance must not overlap.
''' </summary>
Public Class NetFalco
    ''' <summary>
    ''' One socket serves both the sends and the receive loop; each request Connects it to the
    ''' target device again before sending.
    ''' </summary>
    Dim udpClient As UdpClient
    ''' <summary>
    ''' Holds the latest datagram returned by Receive and is replaced on every packet.
    ''' </summary>
    Dim RecBufferArray As Byte()
    ''' <summary>
    ''' Handshake flag between the receive thread and the request methods. The loop writes 1 after
    ''' each datagram, once decoding is done. Requests write 0 before sending and again after
    ''' consuming a reply. The loop also writes 0 when it ends.
    ''' </summary>
    Dim ReceivedStatus As Integer
    ''' <summary>
    ''' Shared by every instance: each constructor overwrites it, and each Receive call writes the
    ''' sender's address and port into it.
    ''' </summary>
    Dim Shared receivePoint As IPEndPoint
    ''' <summary>
    ''' Runs WaitForPackets for the life of the instance; Dispose is the only place that stops it.
    ''' </summary>
    Dim threadudp As System.Threading.Thread

    ''' <summary>
    ''' One automatic-pin entry of the door parameter block. On the wire it takes six bytes: two for
    ''' AutoPin_TZ and four for AutoPinNo, both high byte first.
    ''' </summary>
    Public Structure nDoorPin
        Dim AutoPin_TZ As Short
        Dim AutoPinNo As Integer
    End Structure

    ''' <summary>
    ''' Door configuration exchanged by JSetDoorParameterExt and JGetDoorParameterExt. Every Short
    ''' travels as two bytes, high byte first, in declaration order from byte 9 (Mode at 9–10
    ''' through Fcode6 at 55–56). The ten DoorPin records follow at 57–116, then OutRdrTz to RackID
    ''' at 117–124.
    ''' </summary>
    Public Structure nDoorParameterExt
        Public Mode As Short
        Public Mode2 As Short
        Public DoorOpenTime As Short
        Public LockRelTime As Short
        Public LockRel_Tz As Short
        Public ICPTz As Short
        Public OCPTz As Short
        Public Antipass_Tz As Short
        Public ExitButton_Tz As Short
        Public InDualCard_Tz As Short
        Public OutDualCard_Tz As Short
        Public GlobalAntipass_Control As Short
        Public GAPSecID As Short
        Public GAPGin As Short
        Public GAPGout As Short
        Public FireGID As Short
        Public PersonGp As Short
        Public MaxPerson As Short
        Public Fcode1 As Short
        Public Fcode2 As Short
        Public Fcode3 As Short
        Public Fcode4 As Short
        Public Fcode5 As Short
        Public Fcode6 As Short

        ''' <summary>
        ''' Must hold at least ten entries before a set call, which reads indices 0 to 9. A
        ''' structure declared without New(n) leaves this Nothing, and the set call then fails with
        ''' the exception text in err.
        ''' </summary>
        Public DoorPin() As nDoorPin
        Public OutRdrTz As Short
        Public TimeOffset As Short
        Public OutputOffset As Short
        Public RackID As Short
        ''' <summary>
        ''' The argument is not used: ReDim DoorPin(9) always gives ten entries, indices 0 to 9.
        ''' </summary>
        Public Sub New(ByVal intsizePinNo As Integer)
            ReDim DoorPin(9)
        End Sub

    End Structure

    ''' <summary>
    ''' A rack access number followed by six start/end interval pairs. These thirteen Shorts are
    ''' sent and read as two high-byte-first bytes each, bytes 9 to 34, in declaration order.
    ''' </summary>
    Structure nRackAccessParameter
        Public RackAccessNo As Short
        Public StartRackInterval1 As Short
        Public EndRackInterval1 As Short
        Public StartRackInterval2 As Short
        Public EndRackInterval2 As Short
        Public StartRackInterval3 As Short
        Public EndRackInterval3 As Short
        Public StartRackInterval4 As Short
        Public EndRackInterval4 As Short
        Public StartRackInterval5 As Short
        Public EndRackInterval5 As Short
        Public StartRackInterval6 As Short
        Public EndRackInterval6 As Short
    End Structure


    ''' <summary>
    ''' Sixty-four time-zone values, one byte each on the wire. JSetLiftZoneParameter narrows each
    ''' Integer to a Byte, so only 0 to 255 can be carried.
    ''' </summary>
    Structure nLiftTimeZoneParameter
        Public TZ1 As Integer
        Public TZ2 As Integer
        Public TZ3 As Integer
        Public TZ4 As Integer
        Public TZ5 As Integer
        Public TZ6 As Integer
        Public TZ7 As Integer
        Public TZ8 As Integer
        Public TZ9 As Integer
        Public TZ10 As Integer
        Public TZ11 As Integer
        Public TZ12 As Integer
        Public TZ13 As Integer
        Public TZ14 As Integer
        Public TZ15 As Integer
        Public TZ16 As Integer
        Public TZ17 As Integer
        Public TZ18 As Integer
        Public TZ19 As Integer
        Public TZ20 As Integer
        Public TZ21 As Integer
        Public TZ22 As Integer
        Public TZ23 As Integer
        Public TZ24 As Integer
        Public TZ25 As Integer
        Public TZ26 As Integer
        Public TZ27 As Integer
        Public TZ28 As Integer
        Public TZ29 As Integer
        Public TZ30 As Integer
        Public TZ31 As Integer
        Public TZ32 As Integer
        Public TZ33 As Integer
        Public TZ34 As Integer
        Public TZ35 As Integer
        Public TZ36 As Integer
        Public TZ37 As Integer
        Public TZ38 As Integer
        Public TZ39 As Integer
        Public TZ40 As Integer
        Public TZ41 As Integer
        Public TZ42 As Integer
        Public TZ43 As Integer
        Public TZ44 As Integer
        Public TZ45 As Integer
        Public TZ46 As Integer
        Public TZ47 As Integer
        Public TZ48 As Integer
        Public TZ49 As Integer
        Public TZ50 As Integer
        Public TZ51 As Integer
        Public TZ52 As Integer
        Public TZ53 As Integer
        Public TZ54 As Integer
        Public TZ55 As Integer
        Public TZ56 As Integer
        Public TZ57 As Integer
        Public TZ58 As Integer
        Public TZ59 As Integer
        Public TZ60 As Integer
        Public TZ61 As Integer
        Public TZ62 As Integer
        Public TZ63 As Integer
        Public TZ64 As Integer
    End Structure


    ''' <summary>
    ''' Alarm configuration: one-byte mode, arming and delay fields, four groups of mask, 24-hour
    ''' mask, input logic and output logic, then ten pin records. The wire order (bytes 9 to 59)
    ''' differs from this declaration order, so follow JSetAlarmParameter and the 0xBB decode branch
    ''' rather than this list.
    ''' </summary>
    Public Structure nAlarmParameter
        Public AlarmInputLogic As Byte
        Public AlarmInputLogic1 As Byte
        Public AlarmInputLogic2 As Byte
        Public AlarmInputLogic3 As Byte
        Public AlarmInputMask As Byte
        Public AlarmInputMask1 As Byte
        Public AlarmInputMask2 As Byte
        Public AlarmInputMask3 As Byte
        Public AlarmInputMask24Hr As Byte
        Public AlarmInputMask24Hr1 As Byte
        Public AlarmInputMask24Hr2 As Byte
        Public AlarmInputMask24Hr3 As Byte
        Public AlarmMode As Byte
        Public AlarmOutputLogic As Byte
        Public AlarmOutputLogic1 As Byte
        Public AlarmOutputLogic2 As Byte
        Public AlarmOutputLogic3 As Byte
        ''' <summary>
        ''' Ten entries are expected, indices 0 to 9. Each goes on the wire as three bytes:
        ''' AutoPin_TZ, then AutoPinNo high byte, then low byte.
        ''' </summary>
        Public AlarmPin() As nAlarmPin
        Public ArmAutoDelay As Byte
        Public ArmExitDelay As Byte
        Public ArmingTimeZone As Byte
        Public ArmSchDelay As Byte
        ''' <summary>
        ''' The argument is not used; ReDim AlarmPin(9) always allocates ten entries.
        ''' </summary>
        Public Sub New(ByVal intsizePinNo As Integer)
            ReDim AlarmPin(9)
        End Sub

    End Structure


    ''' <summary>
    ''' The Byte and Short widths match the one-byte zone and the two-byte number of each three-byte
    ''' alarm pin record.
    ''' </summary>
    Public Structure nAlarmPin
        Dim AutoPin_TZ As Byte
        Dim AutoPinNo As Short
    End Structure

    ''' <summary>
    ''' The controller clock as decoded by GetBufferData. The fields are plain numbers straight from
    ''' the reply bytes, and nothing checks that they form a real date.
    ''' </summary>
    Public Structure nDateTime
        Dim Day As Integer
        Dim Month As Integer
        Dim Year As Integer
        Dim Hour As Integer
        Dim Minute As Integer
        Dim Second As Integer
    End Structure

    ''' <summary>
    ''' Caches written by GetBufferData on the receive thread and read by the matching Get method on
    ''' the caller's thread; each keeps its last decoded value until a new matching reply arrives.
    ''' </summary>
    Dim pDateTime As nDateTime
    ''' <summary>
    ''' Built with New so AlarmPin exists before the first alarm reply; decoding writes into this
    ''' existing array rather than allocating a new one.
    ''' </summary>
    Dim pAlarmParameter As New nAlarmParameter(10)
    Dim pRackAccessParameter As nRackAccessParameter
    Dim pLiftZoneParameter As nLiftTimeZoneParameter
    ''' <summary>
    ''' Built with New for the same reason, for DoorPin. A Get call assigns this structure to the
    ''' caller's variable. A structure copy keeps the array reference, so the caller's DoorPin (and
    ''' AlarmPin, for the alarm cache) is the cache's own array, and a later reply changes its
    ''' contents.
    ''' </summary>
    Dim pDoorParameterExt As New nDoorParameterExt(10)


    ' Opens the socket on localPort (0: any free port) and starts the receive loop.
    Public Sub New()
        Me.New(0)
    End Sub

    ''' <summary>
    ''' Binds the socket before the thread starts, so the loop never calls Receive on an unopened
    ''' client. IsBackground lets the process exit while the thread is still blocked in Receive.
    ''' </summary>
    Public Sub New(ByVal localPort As Integer)
        udpClient = New UdpClient(localPort)
        ' Any address and port 0 accept a datagram from any sender; Receive then fills in that
        ' sender's real endpoint.
        receivePoint = New IPEndPoint(IPAddress.Any, 0)
        threadudp = New Thread(AddressOf WaitForPackets)
        threadudp.IsBackground = True
        threadudp.Start()
    End Sub

    ''' <summary>
    ''' Aborts the receive thread first, then closes the socket. A failure in either step is shown
    ''' in a message box and not rethrown, so the caller gets no error back. Nothing restarts the
    ''' loop, so the instance cannot send and wait for replies again afterwards.
    ''' </summary>
    Public Sub Dispose()
        Try
            threadudp.Abort()
            udpClient.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The receive loop. It blocks on Receive, hands every datagram of at least nine bytes to
    ''' GetBufferData, then raises ReceivedStatus for every datagram, whether decoded or not. Any
    ''' exception, from the socket or from decoding, leaves the loop for good, and later requests on
    ''' this instance can then only time out.
    ''' </summary>
    Private Sub WaitForPackets()
        Try
            While True
                ' Blocks until a datagram arrives and stores the returned array in RecBufferArray;
                ' receivePoint is updated to the sender at the same time.
                RecBufferArray = udpClient.Receive(receivePoint)
                ' Nine bytes is the request header size (bytes 0 to 8). This test also guarantees
                ' that bytes 6 and 7 exist, since GetBufferData reads them before its own length
                ' checks.
                If RecBufferArray.Length >= 9 Then
                    GetBufferData(RecBufferArray)
                End If
                ' Set only after decoding has finished, so a request that sees 1 finds the cache
                ' already updated. Datagrams shorter than nine bytes still raise the flag.
                ReceivedStatus = 1
            End While
        Catch ex As Exception
            ReceivedStatus = 0
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on reply bytes 6 and 7. These are the request's command bytes with the top bit of
    ''' byte 6 set: 0x31/0x22 is answered by 0xB1/0x22, and 0x30/0x02 by 0xB0/0x02. Each branch also
    ''' needs enough bytes for its last field. A packet that matches no branch, or is too short,
    ''' leaves every cache as it was. Outside callers must pass at least eight bytes, because bytes
    ''' 6 and 7 are read first.
    ''' </summary>
    Public Sub GetBufferData(ByVal aRecBufferArray As Byte())
        ' And evaluates both byte tests in full; AndAlso then skips the branch when the reply has
        ' fewer than 16 bytes, the count needed to reach index 15 (Second).
        If ((aRecBufferArray(6) = &HB0) And (aRecBufferArray(7) = &H2)) AndAlso aRecBufferArray.Length >= 16 Then

            ' The two year bytes are copied out so that BitConverter.ToString sees only that
            ' slice. The same two-element copy repeats below for every multi-byte field.
            Dim TemparrayData(1) As Byte
            TemparrayData(0) = aRecBufferArray(9)
            TemparrayData(1) = aRecBufferArray(10)
            Dim arrayData() As Byte = TemparrayData
            pDateTime = New nDateTime
            ' Decodes a two-byte, high-byte-first year. For example, ToString gives 07-E8,
            ' removing the dash leaves 07E8, and Val of &h07E8 is 2024. Every multi-byte field
            ' below is decoded by the same hex-string route.
            pDateTime.Year = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))
            ' Month through Second are single bytes at 11 to 15, each taken at its 0 to 255 value.
            pDateTime.Month = Val(aRecBufferArray(11))
            pDateTime.Day = Val(aRecBufferArray(12))
            pDateTime.Hour = Val(aRecBufferArray(13))
            pDateTime.Minute = Val(aRecBufferArray(14))
            pDateTime.Second = Val(aRecBufferArray(15))

        ElseIf ((aRecBufferArray(6) = &HBB) And (aRecBufferArray(7) = &H2)) AndAlso aRecBufferArray.Length >= 60 Then 'GetAlarmParameter
            ' The alarm reply 0xBB/0x02 needs 60 bytes to reach index 59. The first twenty-one
            ' one-byte fields sit at 9 to 29, in the same order JSetAlarmParameter writes them.
            pAlarmParameter.AlarmMode = Val(aRecBufferArray(9))
            pAlarmParameter.ArmingTimeZone = Val(aRecBufferArray(10))
            pAlarmParameter.ArmExitDelay = Val(aRecBufferArray(11))
            pAlarmParameter.ArmSchDelay = Val(aRecBufferArray(12))
            pAlarmParameter.ArmAutoDelay = Val(aRecBufferArray(13))
            pAlarmParameter.AlarmInputMask = Val(aRecBufferArray(14))
            pAlarmParameter.AlarmInputMask24Hr = Val(aRecBufferArray(15))
            pAlarmParameter.AlarmInputLogic = Val(aRecBufferArray(16))
            pAlarmParameter.AlarmOutputLogic = Val(aRecBufferArray(17))
            pAlarmParameter.AlarmInputMask1 = Val(aRecBufferArray(18))
            pAlarmParameter.AlarmInputMask24Hr1 = Val(aRecBufferArray(19))
            pAlarmParameter.AlarmInputLogic1 = Val(aRecBufferArray(20))
            pAlarmParameter.AlarmOutputLogic1 = Val(aRecBufferArray(21))
            pAlarmParameter.AlarmInputMask2 = Val(aRecBufferArray(22))
            pAlarmParameter.AlarmInputMask24Hr2 = Val(aRecBufferArray(23))
            pAlarmParameter.AlarmInputLogic2 = Val(aRecBufferArray(24))
            pAlarmParameter.AlarmOutputLogic2 = Val(aRecBufferArray(25))
            pAlarmParameter.AlarmInputMask3 = Val(aRecBufferArray(26))
            pAlarmParameter.AlarmInputMask24Hr3 = Val(aRecBufferArray(27))
            pAlarmParameter.AlarmInputLogic3 = Val(aRecBufferArray(28))
            pAlarmParameter.AlarmOutputLogic3 = Val(aRecBufferArray(29))


            ' Only holds each byte slice in turn; its initial eleven-byte array is replaced at the
            ' first assignment.
            Dim arrayData(10) As Byte
            ' Ten pin records of three bytes each start at byte 30. Record k has its zone at 30+3k
            ' and its number at 31+3k (high) and 32+3k (low), so record 9 ends at byte 59.
            pAlarmParameter.AlarmPin(0).AutoPin_TZ = Val(aRecBufferArray(30))

            Dim TempautoData(1) As Byte
            TempautoData(0) = aRecBufferArray(31)
            TempautoData(1) = aRecBufferArray(32)

            arrayData = TempautoData
            ' Example: bytes 0x01 and 0xF4 give &h01F4, which is 500.
            pAlarmParameter.AlarmPin(0).AutoPinNo = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            pAlarmParameter.AlarmPin(1).AutoPin_TZ = Val(aRecBufferArray(33))
            Dim TempautoData1(1) As Byte
            TempautoData1(0) = aRecBufferArray(34)
            TempautoData1(1) = aRecBufferArray(35)

            arrayData = TempautoData1
            pAlarmParameter.AlarmPin(1).AutoPinNo = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            pAlarmParameter.AlarmPin(2).AutoPin_TZ = Val(aRecBufferArray(36))
            Dim TempautoData2(1) As Byte
            TempautoData2(0) = aRecBufferArray(37)
            TempautoData2(1) = aRecBufferArray(38)
            arrayData = TempautoData2
            pAlarmParameter.AlarmPin(2).AutoPinNo = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            pAlarmParameter.AlarmPin(3).AutoPin_TZ = Val(aRecBufferArray(39))
            Dim TempautoData3(1) As Byte
            TempautoData3(0) = aRecBufferArray(40)
            TempautoData3(1) = aRecBufferArray(41)
            arrayData = TempautoData3
            pAlarmParameter.AlarmPin(3).AutoPinNo = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            pAlarmParameter.AlarmPin(4).AutoPin_TZ = Val(aRecBufferArray(42))
            Dim TempautoData4(1) As Byte
            TempautoData4(0) = aRecBufferArray(43)
            TempautoData4(1) = aRecBufferArray(44)
            arrayData = TempautoData4
            pAlarmParameter.AlarmPin(4).AutoPinNo = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))


            pAlarmParameter.AlarmPin(5).AutoPin_TZ = Val(aRecBufferArray(45))
            Dim TempautoData5(1) As Byte
            TempautoData5(0) = aRecBufferArray(46)
            TempautoData5(1) = aRecBufferArray(47)
            arrayData = TempautoData5
            pAlarmParameter.AlarmPin(5).AutoPinNo = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))


            pAlarmParameter.AlarmPin(6).AutoPin_TZ = Val(aRecBufferArray(48))
            Dim TempautoData6(1) As Byte
            TempautoData6(0) = aRecBufferArray(49)
            TempautoData6(1) = aRecBufferArray(50)
            arrayData = TempautoData6
            pAlarmParameter.AlarmPin(6).AutoPinNo = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))


            pAlarmParameter.AlarmPin(7).AutoPin_TZ = Val(aRecBufferArray(51))
            Dim TempautoData7(1) As Byte
            TempautoData7(0) = aRecBufferArray(52)
            TempautoData7(1) = aRecBufferArray(53)
            arrayData = TempautoData7
            pAlarmParameter.AlarmPin(7).AutoPinNo = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))


            pAlarmParameter.AlarmPin(8).AutoPin_TZ = Val(aRecBufferArray(54))
            Dim TempautoData8(1) As Byte
            TempautoData8(0) = aRecBufferArray(55)
            TempautoData8(1) = aRecBufferArray(56)
            arrayData = TempautoData8
            pAlarmParameter.AlarmPin(8).AutoPinNo = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))


            pAlarmParameter.AlarmPin(9).AutoPin_TZ = Val(aRecBufferArray(57))
            Dim TempautoData9(1) As Byte
            TempautoData9(0) = aRecBufferArray(58)
            TempautoData9(1) = aRecBufferArray(59)
            arrayData = TempautoData9
            pAlarmParameter.AlarmPin(9).AutoPinNo = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

        ElseIf ((aRecBufferArray(6) = &HBC) And (aRecBufferArray(7) = &H12)) AndAlso aRecBufferArray.Length >= 35 Then 'GetRackParameter
            ' The rack reply 0xBC/0x12 holds thirteen two-byte, high-byte-first values at 9 to 34,
            ' hence the 35-byte minimum. RackAccessNo comes first, then Start and End for
            ' intervals 1 to 6 in turn.
            Dim arrayData(10) As Byte
            Dim TempData(1) As Byte
            TempData(0) = aRecBufferArray(9)
            TempData(1) = aRecBufferArray(10)
            arrayData = TempData
            pRackAccessParameter.RackAccessNo = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))


            Dim TempData1(1) As Byte
            TempData1(0) = aRecBufferArray(11)
            TempData1(1) = aRecBufferArray(12)
            arrayData = TempData1
            pRackAccessParameter.StartRackInterval1 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData2(1) As Byte
            TempData2(0) = aRecBufferArray(13)
            TempData2(1) = aRecBufferArray(14)
            arrayData = TempData2
            pRackAccessParameter.EndRackInterval1 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData3(1) As Byte
            TempData3(0) = aRecBufferArray(15)
            TempData3(1) = aRecBufferArray(16)
            arrayData = TempData3
            pRackAccessParameter.StartRackInterval2 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData4(1) As Byte
            TempData4(0) = aRecBufferArray(17)
            TempData4(1) = aRecBufferArray(18)
            arrayData = TempData4
            pRackAccessParameter.EndRackInterval2 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData5(1) As Byte
            TempData5(0) = aRecBufferArray(19)
            TempData5(1) = aRecBufferArray(20)
            arrayData = TempData5
            pRackAccessParameter.StartRackInterval3 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData6(1) As Byte
            TempData6(0) = aRecBufferArray(21)
            TempData6(1) = aRecBufferArray(22)
            arrayData = TempData6
            pRackAccessParameter.EndRackInterval3 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData7(1) As Byte
            TempData7(0) = aRecBufferArray(23)
            TempData7(1) = aRecBufferArray(24)
            arrayData = TempData7
            pRackAccessParameter.StartRackInterval4 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData8(1) As Byte
            TempData8(0) = aRecBufferArray(25)
            TempData8(1) = aRecBufferArray(26)
            arrayData = TempData8
            pRackAccessParameter.EndRackInterval4 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData9(1) As Byte
            TempData9(0) = aRecBufferArray(27)
            TempData9(1) = aRecBufferArray(28)
            arrayData = TempData9
            pRackAccessParameter.StartRackInterval5 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData0(1) As Byte
            TempData0(0) = aRecBufferArray(29)
            TempData0(1) = aRecBufferArray(30)
            arrayData = TempData0
            pRackAccessParameter.EndRackInterval5 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData11(1) As Byte
            TempData11(0) = aRecBufferArray(31)
            TempData11(1) = aRecBufferArray(32)
            arrayData = TempData11
            pRackAccessParameter.StartRackInterval6 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData12(1) As Byte
            TempData12(0) = aRecBufferArray(33)
            TempData12(1) = aRecBufferArray(34)
            arrayData = TempData12
            pRackAccessParameter.EndRackInterval6 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))


        ElseIf ((aRecBufferArray(6) = &HB1) And (aRecBufferArray(7) = &H22)) AndAlso aRecBufferArray.Length >= 125 Then 'GetDoorParameterExt
            ' The door reply 0xB1/0x22 holds twenty-four two-byte fields from Mode (9–10) to
            ' Fcode6 (55–56), then ten six-byte pin records, then four more fields ending with
            ' RackID at 123–124; that is why 125 bytes are required.
            Dim arrayData(10) As Byte
            Dim TempData(1) As Byte
            TempData(0) = aRecBufferArray(9)
            TempData(1) = aRecBufferArray(10)
            arrayData = TempData
            pDoorParameterExt.Mode = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))


            Dim TempData1(1) As Byte
            TempData1(0) = aRecBufferArray(11)
            TempData1(1) = aRecBufferArray(12)
            arrayData = TempData1
            pDoorParameterExt.Mode2 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData2(1) As Byte
            TempData2(0) = aRecBufferArray(13)
            TempData2(1) = aRecBufferArray(14)
            arrayData = TempData2
            pDoorParameterExt.DoorOpenTime = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData3(1) As Byte
            TempData3(0) = aRecBufferArray(15)
            TempData3(1) = aRecBufferArray(16)
            arrayData = TempData3
            pDoorParameterExt.LockRelTime = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData4(1) As Byte
            TempData4(0) = aRecBufferArray(17)
            TempData4(1) = aRecBufferArray(18)
            arrayData = TempData4
            pDoorParameterExt.LockRel_Tz = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData5(1) As Byte
            TempData5(0) = aRecBufferArray(19)
            TempData5(1) = aRecBufferArray(20)
            arrayData = TempData5
            pDoorParameterExt.ICPTz = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData6(1) As Byte
            TempData6(0) = aRecBufferArray(21)
            TempData6(1) = aRecBufferArray(22)
            arrayData = TempData6
            pDoorParameterExt.OCPTz = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData7(1) As Byte
            TempData7(0) = aRecBufferArray(23)
            TempData7(1) = aRecBufferArray(24)
            arrayData = TempData7
            pDoorParameterExt.Antipass_Tz = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData8(1) As Byte
            TempData8(0) = aRecBufferArray(25)
            TempData8(1) = aRecBufferArray(26)
            arrayData = TempData8
            pDoorParameterExt.ExitButton_Tz = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData9(1) As Byte
            TempData9(0) = aRecBufferArray(27)
            TempData9(1) = aRecBufferArray(28)
            arrayData = TempData9
            pDoorParameterExt.InDualCard_Tz = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData10(1) As Byte
            TempData10(0) = aRecBufferArray(29)
            TempData10(1) = aRecBufferArray(30)
            arrayData = TempData10
            pDoorParameterExt.OutDualCard_Tz = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData11(1) As Byte
            TempData11(0) = aRecBufferArray(31)
            TempData11(1) = aRecBufferArray(32)
            arrayData = TempData11
            pDoorParameterExt.GlobalAntipass_Control = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData12(1) As Byte
            TempData12(0) = aRecBufferArray(33)
            TempData12(1) = aRecBufferArray(34)
            arrayData = TempData12
            pDoorParameterExt.GAPSecID = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData13(1) As Byte
            TempData13(0) = aRecBufferArray(35)
            TempData13(1) = aRecBufferArray(36)
            arrayData = TempData13
            pDoorParameterExt.GAPGin = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData14(1) As Byte
            TempData14(0) = aRecBufferArray(37)
            TempData14(1) = aRecBufferArray(38)
            arrayData = TempData14
            pDoorParameterExt.GAPGout = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData15(1) As Byte
            TempData15(0) = aRecBufferArray(39)
            TempData15(1) = aRecBufferArray(40)
            arrayData = TempData15
            pDoorParameterExt.FireGID = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData16(1) As Byte
            TempData16(0) = aRecBufferArray(41)
            TempData16(1) = aRecBufferArray(42)
            arrayData = TempData16
            pDoorParameterExt.PersonGp = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData17(1) As Byte
            TempData17(0) = aRecBufferArray(43)
            TempData17(1) = aRecBufferArray(44)
            arrayData = TempData17
            pDoorParameterExt.MaxPerson = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData18(1) As Byte
            TempData18(0) = aRecBufferArray(45)
            TempData18(1) = aRecBufferArray(46)
            arrayData = TempData18
            pDoorParameterExt.Fcode1 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData19(1) As Byte
            TempData19(0) = aRecBufferArray(47)
            TempData19(1) = aRecBufferArray(48)
            arrayData = TempData19
            pDoorParameterExt.Fcode2 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData20(1) As Byte
            TempData20(0) = aRecBufferArray(49)
            TempData20(1) = aRecBufferArray(50)
            arrayData = TempData20
            pDoorParameterExt.Fcode3 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData21(1) As Byte
            TempData21(0) = aRecBufferArray(51)
            TempData21(1) = aRecBufferArray(52)
            arrayData = TempData21
            pDoorParameterExt.Fcode4 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData22(1) As Byte
            TempData22(0) = aRecBufferArray(53)
            TempData22(1) = aRecBufferArray(54)
            arrayData = TempData22
            pDoorParameterExt.Fcode5 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData23(1) As Byte
            TempData23(0) = aRecBufferArray(55)
            TempData23(1) = aRecBufferArray(56)
            arrayData = TempData23
            pDoorParameterExt.Fcode6 = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))


            ' n takes the values 57, 63, …, 111, which is ten steps, and (n - 57) \ 6 maps them to
            ' DoorPin indices 0 to 9. For example, n = 69 gives 12 \ 6 = 2. The highest byte read
            ' is 111 + 5 = 116.
            For n As Integer = 57 To 116 Step +6
                Dim TempData30(1) As Byte
                TempData30(0) = aRecBufferArray(n)
                TempData30(1) = aRecBufferArray(n + 1)
                arrayData = TempData30
                pDoorParameterExt.DoorPin((n - 57) \ 6).AutoPin_TZ = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

                ' Four bytes for AutoPinNo: 00 01 86 A0 becomes &h000186A0, which is 100000.
                Dim TempDataD(3) As Byte
                TempDataD(0) = aRecBufferArray(n + 2)
                TempDataD(1) = aRecBufferArray(n + 3)
                TempDataD(2) = aRecBufferArray(n + 4)
                TempDataD(3) = aRecBufferArray(n + 5)
                arrayData = TempDataD
                pDoorParameterExt.DoorPin((n - 57) \ 6).AutoPinNo = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Next
            ' The fields after the pin block resume at 117, directly after the last record's byte
            ' 116.
            Dim TempData24(1) As Byte
            TempData24(0) = aRecBufferArray(117)
            TempData24(1) = aRecBufferArray(118)
            arrayData = TempData24
            pDoorParameterExt.OutRdrTz = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData25(1) As Byte
            TempData25(0) = aRecBufferArray(119)
            TempData25(1) = aRecBufferArray(120)
            arrayData = TempData25
            pDoorParameterExt.TimeOffset = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData26(1) As Byte
            TempData26(0) = aRecBufferArray(121)
            TempData26(1) = aRecBufferArray(122)
            arrayData = TempData26
            pDoorParameterExt.OutputOffset = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

            Dim TempData27(1) As Byte
            TempData27(0) = aRecBufferArray(123)
            TempData27(1) = aRecBufferArray(124)
            arrayData = TempData27
            pDoorParameterExt.RackID = Val("&h" & BitConverter.ToString(arrayData, 0).Replace("-", ""))

        ElseIf ((aRecBufferArray(6) = &HBC) And (aRecBufferArray(7) = &H7)) AndAlso aRecBufferArray.Length >= 74 Then 'GetLiftTimeZoneParameter
            ' The lift reply 0xBC/0x07 needs 74 bytes. TZ1 to TZ64 come one byte each from bytes
            ' 10 to 73, so byte 9 is not read in this branch.
            pLiftZoneParameter.TZ1 = Val(aRecBufferArray(10))
            pLiftZoneParameter.TZ2 = Val(aRecBufferArray(11))
            pLiftZoneParameter.TZ3 = Val(aRecBufferArray(12))
            pLiftZoneParameter.TZ4 = Val(aRecBufferArray(13))
            pLiftZoneParameter.TZ5 = Val(aRecBufferArray(14))
            pLiftZoneParameter.TZ6 = Val(aRecBufferArray(15))
            pLiftZoneParameter.TZ7 = Val(aRecBufferArray(16))
            pLiftZoneParameter.TZ8 = Val(aRecBufferArray(17))
            pLiftZoneParameter.TZ9 = Val(aRecBufferArray(18))
            pLiftZoneParameter.TZ10 = Val(aRecBufferArray(19))
            pLiftZoneParameter.TZ11 = Val(aRecBufferArray(20))
            pLiftZoneParameter.TZ12 = Val(aRecBufferArray(21))
            pLiftZoneParameter.TZ13 = Val(aRecBufferArray(22))
            pLiftZoneParameter.TZ14 = Val(aRecBufferArray(23))
            pLiftZoneParameter.TZ15 = Val(aRecBufferArray(24))
            pLiftZoneParameter.TZ16 = Val(aRecBufferArray(25))
            pLiftZoneParameter.TZ17 = Val(aRecBufferArray(26))
            pLiftZoneParameter.TZ18 = Val(aRecBufferArray(27))
            pLiftZoneParameter.TZ19 = Val(aRecBufferArray(28))
            pLiftZoneParameter.TZ20 = Val(aRecBufferArray(29))
            pLiftZoneParameter.TZ21 = Val(aRecBufferArray(30))
            pLiftZoneParameter.TZ22 = Val(aRecBufferArray(31))
            pLiftZoneParameter.TZ23 = Val(aRecBufferArray(32))
            pLiftZoneParameter.TZ24 = Val(aRecBufferArray(33))
            pLiftZoneParameter.TZ25 = Val(aRecBufferArray(34))
            pLiftZoneParameter.TZ26 = Val(aRecBufferArray(35))
            pLiftZoneParameter.TZ27 = Val(aRecBufferArray(36))
            pLiftZoneParameter.TZ28 = Val(aRecBufferArray(37))
            pLiftZoneParameter.TZ29 = Val(aRecBufferArray(38))
            pLiftZoneParameter.TZ30 = Val(aRecBufferArray(39))
            pLiftZoneParameter.TZ31 = Val(aRecBufferArray(40))
            pLiftZoneParameter.TZ32 = Val(aRecBufferArray(41))

            pLiftZoneParameter.TZ33 = Val(aRecBufferArray(42))
            pLiftZoneParameter.TZ34 = Val(aRecBufferArray(43))
            pLiftZoneParameter.TZ35 = Val(aRecBufferArray(44))
            pLiftZoneParameter.TZ36 = Val(aRecBufferArray(45))
            pLiftZoneParameter.TZ37 = Val(aRecBufferArray(46))
            pLiftZoneParameter.TZ38 = Val(aRecBufferArray(47))
            pLiftZoneParameter.TZ39 = Val(aRecBufferArray(48))
            pLiftZoneParameter.TZ40 = Val(aRecBufferArray(49))
            pLiftZoneParameter.TZ41 = Val(aRecBufferArray(50))
            pLiftZoneParameter.TZ42 = Val(aRecBufferArray(51))
            pLiftZoneParameter.TZ43 = Val(aRecBufferArray(52))
            pLiftZoneParameter.TZ44 = Val(aRecBufferArray(53))
            pLiftZoneParameter.TZ45 = Val(aRecBufferArray(54))
            pLiftZoneParameter.TZ46 = Val(aRecBufferArray(55))
            pLiftZoneParameter.TZ47 = Val(aRecBufferArray(56))
            pLiftZoneParameter.TZ48 = Val(aRecBufferArray(57))
            pLiftZoneParameter.TZ49 = Val(aRecBufferArray(58))
            pLiftZoneParameter.TZ50 = Val(aRecBufferArray(59))
            pLiftZoneParameter.TZ51 = Val(aRecBufferArray(60))
            pLiftZoneParameter.TZ52 = Val(aRecBufferArray(61))
            pLiftZoneParameter.TZ53 = Val(aRecBufferArray(62))
            pLiftZoneParameter.TZ54 = Val(aRecBufferArray(63))
            pLiftZoneParameter.TZ55 = Val(aRecBufferArray(64))
            pLiftZoneParameter.TZ56 = Val(aRecBufferArray(65))
            pLiftZoneParameter.TZ57 = Val(aRecBufferArray(66))
            pLiftZoneParameter.TZ58 = Val(aRecBufferArray(67))
            pLiftZoneParameter.TZ59 = Val(aRecBufferArray(68))
            pLiftZoneParameter.TZ60 = Val(aRecBufferArray(69))
            pLiftZoneParameter.TZ61 = Val(aRecBufferArray(70))
            pLiftZoneParameter.TZ62 = Val(aRecBufferArray(71))
            pLiftZoneParameter.TZ63 = Val(aRecBufferArray(72))
            pLiftZoneParameter.TZ64 = Val(aRecBufferArray(73))

        End If
    End Sub

    ''' <summary>
    ''' Serialises param into a 129-byte request with command 0x31/0x21, then waits about three
    ''' seconds for any datagram. It returns True only when the flag was seen. On timeout it sets
    ''' err to Time Out; any exception returns False with its message in err.
    ''' </summary>
    Public Function JSetDoorParameterExt(ByVal IP As String, ByVal DoorID As Integer, ByVal param As nDoorParameterExt, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ' Cleared before sending, so a flag left by an earlier datagram does not count as this
        ' request's reply.
        ReceivedStatus = 0
        ' arrayData(128) declares 129 bytes, the length written to byte 1 (0x81). Bytes 125 to 128
        ' stay zero.
        Dim arrayData(128) As Byte
        Try
            Dim arraytemp(10) As Byte

            ' Common header used by every request: byte 0 is zero, byte 1 is the length, bytes 2
            ' and 3 are filled by GetByteCheckSum, byte 4 is one, byte 5 is the door, bytes 6 and
            ' 7 are the command, and byte 8 is a sub-value.
            arrayData(0) = &H0
            arrayData(1) = &H81
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            ' Narrowed to a Byte; nothing here checks the door number before it is sent.
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H31 '8bit
            arrayData(7) = &H21 '8bit
            ' Byte 8 is 1 for this write, while JGetDoorParameterExt and JClearDoorParameterExt
            ' send 0.
            arrayData(8) = &H1


            ' GetBytes returns host byte order. On a little-endian host index 1 is the high byte,
            ' so writing (1) then (0) sends each Short high byte first. Example: Mode = 258 =
            ' 0x0102 gives GetBytes {0x02, 0x01}, so bytes 9 and 10 become 0x01, 0x02.
            arraytemp = BitConverter.GetBytes(param.Mode)
            arrayData(9) = arraytemp(1)
            arrayData(10) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.Mode2)
            arrayData(11) = arraytemp(1)
            arrayData(12) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.DoorOpenTime)
            arrayData(13) = arraytemp(1)
            arrayData(14) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.LockRelTime)
            arrayData(15) = arraytemp(1)
            arrayData(16) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.LockRel_Tz)
            arrayData(17) = arraytemp(1)
            arrayData(18) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.ICPTz)
            arrayData(19) = arraytemp(1)
            arrayData(20) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.OCPTz)
            arrayData(21) = arraytemp(1)
            arrayData(22) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.Antipass_Tz)
            arrayData(23) = arraytemp(1)
            arrayData(24) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.ExitButton_Tz)
            arrayData(25) = arraytemp(1)
            arrayData(26) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.InDualCard_Tz)
            arrayData(27) = arraytemp(1)
            arrayData(28) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.OutDualCard_Tz)
            arrayData(29) = arraytemp(1)
            arrayData(30) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.GlobalAntipass_Control)
            arrayData(31) = arraytemp(1)
            arrayData(32) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.GAPSecID)
            arrayData(33) = arraytemp(1)
            arrayData(34) = arraytemp(0)


            arraytemp = BitConverter.GetBytes(param.GAPGin)
            arrayData(35) = arraytemp(1)
            arrayData(36) = arraytemp(0)


            arraytemp = BitConverter.GetBytes(param.GAPGout)
            arrayData(37) = arraytemp(1)
            arrayData(38) = arraytemp(0)


            arraytemp = BitConverter.GetBytes(param.FireGID)
            arrayData(39) = arraytemp(1)
            arrayData(40) = arraytemp(0)


            arraytemp = BitConverter.GetBytes(param.PersonGp)
            arrayData(41) = arraytemp(1)
            arrayData(42) = arraytemp(0)


            arraytemp = BitConverter.GetBytes(param.MaxPerson)
            arrayData(43) = arraytemp(1)
            arrayData(44) = arraytemp(0)


            arraytemp = BitConverter.GetBytes(param.Fcode1)
            arrayData(45) = arraytemp(1)
            arrayData(46) = arraytemp(0)


            arraytemp = BitConverter.GetBytes(param.Fcode2)
            arrayData(47) = arraytemp(1)
            arrayData(48) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.Fcode3)
            arrayData(49) = arraytemp(1)
            arrayData(50) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.Fcode4)
            arrayData(51) = arraytemp(1)
            arrayData(52) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.Fcode5)
            arrayData(53) = arraytemp(1)
            arrayData(54) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.Fcode6)
            arrayData(55) = arraytemp(1)
            arrayData(56) = arraytemp(0)

            ' Pin records are six bytes each, from byte 57. AutoPin_TZ is a Short taking two
            ' bytes, and AutoPinNo is an Integer taking four.
            Dim arraypintmp(10) As Byte

            arraypintmp = BitConverter.GetBytes(param.DoorPin(0).AutoPin_TZ)
            arrayData(57) = arraypintmp(1)
            arrayData(58) = arraypintmp(0)

            ' The Integer's four GetBytes bytes are written 3, 2, 1, 0 to keep high-byte-first
            ' order. Example: 100000 = 0x000186A0 gives {0xA0, 0x86, 0x01, 0x00}, so bytes 59 to
            ' 62 become 00 01 86 A0.
            arraypintmp = BitConverter.GetBytes(param.DoorPin(0).AutoPinNo)
            arrayData(59) = arraypintmp(3)
            arrayData(60) = arraypintmp(2)
            arrayData(61) = arraypintmp(1)
            arrayData(62) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(1).AutoPin_TZ)
            arrayData(63) = arraypintmp(1)
            arrayData(64) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(1).AutoPinNo)
            arrayData(65) = arraypintmp(3)
            arrayData(66) = arraypintmp(2)
            arrayData(67) = arraypintmp(1)
            arrayData(68) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(2).AutoPin_TZ)
            arrayData(69) = arraypintmp(1)
            arrayData(70) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(2).AutoPinNo)
            arrayData(71) = arraypintmp(3)
            arrayData(72) = arraypintmp(2)
            arrayData(73) = arraypintmp(1)
            arrayData(74) = arraypintmp(0)


            arraypintmp = BitConverter.GetBytes(param.DoorPin(3).AutoPin_TZ)
            arrayData(75) = arraypintmp(1)
            arrayData(76) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(3).AutoPinNo)
            arrayData(77) = arraypintmp(3)
            arrayData(78) = arraypintmp(2)
            arrayData(79) = arraypintmp(1)
            arrayData(80) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(4).AutoPin_TZ)
            arrayData(81) = arraypintmp(1)
            arrayData(82) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(4).AutoPinNo)
            arrayData(83) = arraypintmp(3)
            arrayData(84) = arraypintmp(2)
            arrayData(85) = arraypintmp(1)
            arrayData(86) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(5).AutoPin_TZ)
            arrayData(87) = arraypintmp(1)
            arrayData(88) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(5).AutoPinNo)
            arrayData(89) = arraypintmp(3)
            arrayData(90) = arraypintmp(2)
            arrayData(91) = arraypintmp(1)
            arrayData(92) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(6).AutoPin_TZ)
            arrayData(93) = arraypintmp(1)
            arrayData(94) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(6).AutoPinNo)
            arrayData(95) = arraypintmp(3)
            arrayData(96) = arraypintmp(2)
            arrayData(97) = arraypintmp(1)
            arrayData(98) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(7).AutoPin_TZ)
            arrayData(99) = arraypintmp(1)
            arrayData(100) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(7).AutoPinNo)
            arrayData(101) = arraypintmp(3)
            arrayData(102) = arraypintmp(2)
            arrayData(103) = arraypintmp(1)
            arrayData(104) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(8).AutoPin_TZ)
            arrayData(105) = arraypintmp(1)
            arrayData(106) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(8).AutoPinNo)
            arrayData(107) = arraypintmp(3)
            arrayData(108) = arraypintmp(2)
            arrayData(109) = arraypintmp(1)
            arrayData(110) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(9).AutoPin_TZ)
            arrayData(111) = arraypintmp(1)
            arrayData(112) = arraypintmp(0)

            arraypintmp = BitConverter.GetBytes(param.DoorPin(9).AutoPinNo)
            arrayData(113) = arraypintmp(3)
            arrayData(114) = arraypintmp(2)
            arrayData(115) = arraypintmp(1)
            arrayData(116) = arraypintmp(0)


            ' The trailing fields resume at 117, the same offsets GetBufferData reads from an
            ' 0xB1/0x22 reply.
            arraytemp = BitConverter.GetBytes(param.OutRdrTz)
            arrayData(117) = arraytemp(1)
            arrayData(118) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.TimeOffset)
            arrayData(119) = arraytemp(1)
            arrayData(120) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.OutputOffset)
            arrayData(121) = arraytemp(1)
            arrayData(122) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.RackID)
            arrayData(123) = arraytemp(1)
            arrayData(124) = arraytemp(0)


            Dim sent As Integer
            ' Must run after every payload byte is set and before Send, because it sums bytes 4
            ' onward into bytes 2 and 3.
            GetByteCheckSum(arrayData)
            ' Connect sets port 2003 on this IP as the default destination for Send. UdpClient
            ' then discards datagrams from other senders until the next request connects
            ' elsewhere.
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            ' Polls 30 times at 100 ms, so the wait is about three seconds; it stops early once
            ' the receive loop raises the flag.
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    Exit For
                End If
            Next
            ' Resetting to 0 after a success consumes the flag; after a timeout it is already 0.
            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                ' err is written only on failure; after a success it keeps whatever the caller
                ' passed in.
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            ' Exceptions end up here as err with False: a DoorPin left Nothing, an IP string
            ' IPAddress.Parse rejects, or a socket error.
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the nine-byte request 0x31/0x22 and, on the first poll that sees the flag, copies
    ''' pDoorParameterExt into param. Any datagram raises the flag, but the cache changes only when
    ''' the reply decodes as 0xB1/0x22, so param can receive values cached earlier. On timeout param
    ''' keeps what the caller passed.
    ''' </summary>
    Public Function JGetDoorParameterExt(ByVal IP As String, ByVal DoorID As Integer, ByRef param As nDoorParameterExt, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ReceivedStatus = 0
        ' Nine bytes, matching the length 9 in byte 1; this request has no payload.
        Dim arrayData(8) As Byte

        Try
            arrayData(0) = &H0
            arrayData(1) = &H9
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H31 '8bit
            arrayData(7) = &H22 '8bit
            arrayData(8) = &H0 '0 - 2

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    ' Copied inside the loop, right after the flag, because GetBufferData has
                    ' already finished by the time the flag is set.
                    param = pDoorParameterExt
                    Exit For
                End If
            Next

            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends command 0x31/0x23 with no payload. Any datagram within about three seconds counts as
    ''' success, and the reply content is not decoded.
    ''' </summary>
    Public Function JClearDoorParameterExt(ByVal IP As String, ByVal DoorID As Integer, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ReceivedStatus = 0
        Dim arrayData(8) As Byte

        Try
            arrayData(0) = &H0
            arrayData(1) = &H9
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H31 '8bit
            arrayData(7) = &H23 '8bit
            arrayData(8) = &H0 '0 - 2

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    Exit For
                End If
            Next

            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends command 0x3C/0x06 with the sixty-four time zones as single bytes at 9 to 72;
    ''' GetByteCheckSum then covers them with the header.
    ''' </summary>
    Public Function JSetLiftZoneParameter(ByVal IP As String, ByVal DoorID As Integer, ByVal param As nLiftTimeZoneParameter, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ReceivedStatus = 0
        ' Seventy-four bytes; byte 73 is never assigned and goes out as zero, which adds nothing
        ' to the checksum.
        Dim arrayData(73) As Byte
        Try
            Dim arraytemp(10) As Byte
            arrayData(0) = &H0
            arrayData(1) = &H49
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H3C '8bit
            arrayData(7) = &H6 '8bit
            arrayData(8) = &H1

            ' Each Integer is narrowed to a Byte, so only values 0 to 255 can be carried.
            arrayData(9) = param.TZ1
            arrayData(10) = param.TZ2
            arrayData(11) = param.TZ3
            arrayData(12) = param.TZ4
            arrayData(13) = param.TZ5
            arrayData(14) = param.TZ6
            arrayData(15) = param.TZ7
            arrayData(16) = param.TZ8
            arrayData(17) = param.TZ9
            arrayData(18) = param.TZ10
            arrayData(19) = param.TZ11
            arrayData(20) = param.TZ12
            arrayData(21) = param.TZ13
            arrayData(22) = param.TZ14
            arrayData(23) = param.TZ15
            arrayData(24) = param.TZ16
            arrayData(25) = param.TZ17
            arrayData(26) = param.TZ18
            arrayData(27) = param.TZ19
            arrayData(28) = param.TZ20
            arrayData(29) = param.TZ21
            arrayData(30) = param.TZ22
            arrayData(31) = param.TZ23
            arrayData(32) = param.TZ24
            arrayData(33) = param.TZ25
            arrayData(34) = param.TZ26
            arrayData(35) = param.TZ27
            arrayData(36) = param.TZ28
            arrayData(37) = param.TZ29
            arrayData(38) = param.TZ30
            arrayData(39) = param.TZ31
            arrayData(40) = param.TZ32
            arrayData(41) = param.TZ33
            arrayData(42) = param.TZ34
            arrayData(43) = param.TZ35
            arrayData(44) = param.TZ36
            arrayData(45) = param.TZ37
            arrayData(46) = param.TZ38
            arrayData(47) = param.TZ39
            arrayData(48) = param.TZ40
            arrayData(49) = param.TZ41
            arrayData(50) = param.TZ42
            arrayData(51) = param.TZ43
            arrayData(52) = param.TZ44
            arrayData(53) = param.TZ45
            arrayData(54) = param.TZ46
            arrayData(55) = param.TZ47
            arrayData(56) = param.TZ48
            arrayData(57) = param.TZ49
            arrayData(58) = param.TZ50
            arrayData(59) = param.TZ51
            arrayData(60) = param.TZ52
            arrayData(61) = param.TZ53
            arrayData(62) = param.TZ54
            arrayData(63) = param.TZ55
            arrayData(64) = param.TZ56
            arrayData(65) = param.TZ57
            arrayData(66) = param.TZ58
            arrayData(67) = param.TZ59
            arrayData(68) = param.TZ60
            arrayData(69) = param.TZ61
            arrayData(70) = param.TZ62
            arrayData(71) = param.TZ63
            arrayData(72) = param.TZ64

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    Exit For
                End If
            Next
            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Request 0x3C/0x07. The reply 0xBC/0x07 is decoded into pLiftZoneParameter, which is copied
    ''' to param when the flag is seen.
    ''' </summary>
    Public Function JGetLiftZoneParameter(ByVal IP As String, ByVal DoorID As Integer, ByRef param As nLiftTimeZoneParameter, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ReceivedStatus = 0
        Dim arrayData(8) As Byte

        Try
            arrayData(0) = &H0
            arrayData(1) = &H9
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H3C '8bit
            arrayData(7) = &H7 '8bit
            ' Byte 8 is 1 here, as in JGetRackParameter, while JGetDoorParameterExt,
            ' JGetAlarmParameter and JGetDateTime send 0.
            arrayData(8) = &H1 '0 - 2

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    ' nLiftTimeZoneParameter holds only Integers, so this copy does not share
                    ' anything with the cache.
                    param = pLiftZoneParameter
                    Exit For
                End If
            Next

            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Command 0x3C/0x08 with no payload; success only means some datagram arrived in time.
    ''' </summary>
    Public Function JClearLiftZoneParameter(ByVal IP As String, ByVal DoorID As Integer, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ReceivedStatus = 0
        Dim arrayData(8) As Byte

        Try
            arrayData(0) = &H0
            arrayData(1) = &H9
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H3C '8bit
            arrayData(7) = &H8 '8bit
            arrayData(8) = &H0 '0 - 2

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    Exit For
                End If
            Next

            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Command 0x3C/0x11 carries thirteen Shorts, high byte first, at 9 to 34, in the same order
    ''' GetBufferData reads the rack reply. The 51-byte buffer matches byte 1 (0x33 = 51), and bytes
    ''' 35 to 50 stay zero.
    ''' </summary>
    Public Function JSetRackParameter(ByVal IP As String, ByVal DoorID As Integer, ByVal param As nRackAccessParameter, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ReceivedStatus = 0
        Dim arrayData(50) As Byte
        Try
            Dim arraytemp(10) As Byte
            arrayData(0) = &H0
            arrayData(1) = &H33
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H3C '8bit
            arrayData(7) = &H11 '8bit
            arrayData(8) = &H1

            arraytemp = BitConverter.GetBytes(param.RackAccessNo)
            arrayData(9) = arraytemp(1)
            arrayData(10) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.StartRackInterval1)
            arrayData(11) = arraytemp(1)
            arrayData(12) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.EndRackInterval1)
            arrayData(13) = arraytemp(1)
            arrayData(14) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.StartRackInterval2)
            arrayData(15) = arraytemp(1)
            arrayData(16) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.EndRackInterval2)
            arrayData(17) = arraytemp(1)
            arrayData(18) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.StartRackInterval3)
            arrayData(19) = arraytemp(1)
            arrayData(20) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.EndRackInterval3)
            arrayData(21) = arraytemp(1)
            arrayData(22) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.StartRackInterval4)
            arrayData(23) = arraytemp(1)
            arrayData(24) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.EndRackInterval4)
            arrayData(25) = arraytemp(1)
            arrayData(26) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.StartRackInterval5)
            arrayData(27) = arraytemp(1)
            arrayData(28) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.EndRackInterval5)
            arrayData(29) = arraytemp(1)
            arrayData(30) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.StartRackInterval6)
            arrayData(31) = arraytemp(1)
            arrayData(32) = arraytemp(0)

            arraytemp = BitConverter.GetBytes(param.EndRackInterval6)
            arrayData(33) = arraytemp(1)
            arrayData(34) = arraytemp(0)

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    Exit For
                End If
            Next
            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks for one rack with command 0x3C/0x12, carrying RackID in bytes 9 and 10. The reply
    ''' 0xBC/0x12 fills pRackAccessParameter, which is copied into param when the flag appears.
    ''' </summary>
    Public Function JGetRackParameter(ByVal IP As String, ByVal DoorID As Integer, ByVal RackID As Integer, ByRef param As nRackAccessParameter, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ReceivedStatus = 0
        ' Eleven bytes, the length written to byte 1 (0x0B): the header plus the two RackID bytes.
        Dim arrayData(10) As Byte

        Try
            arrayData(0) = &H0
            arrayData(1) = &HB
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H3C '8bit
            arrayData(7) = &H12 '8bit
            arrayData(8) = &H1

            Dim arraytemp(10) As Byte
            ' GetBytes of an Integer yields four bytes, and only the low two go out, high byte
            ' first. Example: RackID 300 = 0x012C gives bytes 0x01, 0x2C. Any value above 65535
            ' loses its upper bits.
            arraytemp = BitConverter.GetBytes(RackID)
            arrayData(9) = arraytemp(1)
            arrayData(10) = arraytemp(0)

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    ' The rack structure is all Shorts, so param gets an independent copy.
                    param = pRackAccessParameter
                    Exit For
                End If
            Next

            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Command 0x3C/0x13 with no payload; the reply is not decoded.
    ''' </summary>
    Public Function JClearRackParameter(ByVal IP As String, ByVal DoorID As Integer, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ReceivedStatus = 0
        Dim arrayData(8) As Byte

        Try
            arrayData(0) = &H0
            arrayData(1) = &H9
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H3C '8bit
            arrayData(7) = &H13 '8bit
            arrayData(8) = &H0

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    Exit For
                End If
            Next

            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Command 0x3C/0x14 with the rack number as two bytes at 9 and 10, high byte first; the
    ''' 31-byte buffer leaves bytes 11 to 30 zero. GetBufferData has no branch for 0xBC/0x14, so
    ''' success only means a datagram arrived.
    ''' </summary>
    Public Function JPulseDoorRack(ByVal IP As String, ByVal DoorID As Integer, ByVal nRackNo As Short, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        Dim arrayData(30) As Byte
        ReceivedStatus = 0
        Try
            Dim arraytemp(10) As Byte
            arrayData(0) = &H0
            arrayData(1) = &H3C
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H3C '8bit
            arrayData(7) = &H14 '8bit
            arrayData(8) = &H1

            arraytemp = BitConverter.GetBytes(nRackNo)
            arrayData(9) = arraytemp(1)
            arrayData(10) = arraytemp(0)

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    Exit For
                End If
            Next
            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Command 0x3B/0x01 in a 60-byte packet (0x3C = 60). Twenty-one single-byte fields sit at 9 to
    ''' 29, followed by ten three-byte pin records from byte 30, the layout GetBufferData reads from
    ''' an 0xBB/0x02 reply.
    ''' </summary>
    Public Function JSetAlarmParameter(ByVal IP As String, ByVal DoorID As Integer, ByVal param As nAlarmParameter, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ReceivedStatus = 0
        Dim arrayData(59) As Byte
        Try
            arrayData(0) = &H0
            arrayData(1) = &H3C
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H3B '8bit
            arrayData(7) = &H1 '8bit
            arrayData(8) = &H1

            ' The Byte fields copy across directly; this order, not the structure's declaration
            ' order, is the wire order.
            arrayData(9) = param.AlarmMode
            arrayData(10) = param.ArmingTimeZone
            arrayData(11) = param.ArmExitDelay
            arrayData(12) = param.ArmSchDelay
            arrayData(13) = param.ArmAutoDelay
            arrayData(14) = param.AlarmInputMask
            arrayData(15) = param.AlarmInputMask24Hr
            arrayData(16) = param.AlarmInputLogic
            arrayData(17) = param.AlarmOutputLogic

            arrayData(18) = param.AlarmInputMask1
            arrayData(19) = param.AlarmInputMask24Hr1
            arrayData(20) = param.AlarmInputLogic1
            arrayData(21) = param.AlarmOutputLogic1

            arrayData(22) = param.AlarmInputMask2
            arrayData(23) = param.AlarmInputMask24Hr2
            arrayData(24) = param.AlarmInputLogic2
            arrayData(25) = param.AlarmOutputLogic2

            arrayData(26) = param.AlarmInputMask3
            arrayData(27) = param.AlarmInputMask24Hr3
            arrayData(28) = param.AlarmInputLogic3
            arrayData(29) = param.AlarmOutputLogic3

            ' Each AutoPinNo Short goes high byte first, right after its one-byte zone. Example:
            ' record 0 with AutoPinNo 500 = 0x01F4 writes 0x01 at 31 and 0xF4 at 32.
            Dim arraytemp(10) As Byte

            arrayData(30) = param.AlarmPin(0).AutoPin_TZ

            arraytemp = BitConverter.GetBytes(param.AlarmPin(0).AutoPinNo)
            arrayData(31) = arraytemp(1)
            arrayData(32) = arraytemp(0)

            arrayData(33) = param.AlarmPin(1).AutoPin_TZ
            arraytemp = BitConverter.GetBytes(param.AlarmPin(1).AutoPinNo)
            arrayData(34) = arraytemp(1)
            arrayData(35) = arraytemp(0)

            arrayData(36) = param.AlarmPin(2).AutoPin_TZ
            arraytemp = BitConverter.GetBytes(param.AlarmPin(2).AutoPinNo)
            arrayData(37) = arraytemp(1)
            arrayData(38) = arraytemp(0)

            arrayData(39) = param.AlarmPin(3).AutoPin_TZ
            arraytemp = BitConverter.GetBytes(param.AlarmPin(3).AutoPinNo)
            arrayData(40) = arraytemp(1)
            arrayData(41) = arraytemp(0)

            arrayData(42) = param.AlarmPin(4).AutoPin_TZ
            arraytemp = BitConverter.GetBytes(param.AlarmPin(4).AutoPinNo)
            arrayData(43) = arraytemp(1)
            arrayData(44) = arraytemp(0)

            arrayData(45) = param.AlarmPin(5).AutoPin_TZ
            arraytemp = BitConverter.GetBytes(param.AlarmPin(5).AutoPinNo)
            arrayData(46) = arraytemp(1)
            arrayData(47) = arraytemp(0)

            arrayData(48) = param.AlarmPin(6).AutoPin_TZ
            arraytemp = BitConverter.GetBytes(param.AlarmPin(6).AutoPinNo)
            arrayData(49) = arraytemp(1)
            arrayData(50) = arraytemp(0)

            arrayData(51) = param.AlarmPin(7).AutoPin_TZ
            arraytemp = BitConverter.GetBytes(param.AlarmPin(7).AutoPinNo)
            arrayData(52) = arraytemp(1)
            arrayData(53) = arraytemp(0)

            arrayData(54) = param.AlarmPin(8).AutoPin_TZ
            arraytemp = BitConverter.GetBytes(param.AlarmPin(8).AutoPinNo)
            arrayData(55) = arraytemp(1)
            arrayData(56) = arraytemp(0)

            arrayData(57) = param.AlarmPin(9).AutoPin_TZ
            arraytemp = BitConverter.GetBytes(param.AlarmPin(9).AutoPinNo)
            arrayData(58) = arraytemp(1)
            arrayData(59) = arraytemp(0)

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    Exit For
                End If
            Next
            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Request 0x3B/0x02; the 0xBB/0x02 reply fills pAlarmParameter. param receives a copy whose
    ''' AlarmPin is the cache's own array.
    ''' </summary>
    Public Function JGetAlarmParameter(ByVal IP As String, ByVal DoorID As Integer, ByRef param As nAlarmParameter, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ReceivedStatus = 0
        Dim arrayData(8) As Byte

        Try
            arrayData(0) = &H0
            arrayData(1) = &H9
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H3B '8bit
            arrayData(7) = &H2 '8bit
            arrayData(8) = &H0 '0 - 2

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    param = pAlarmParameter
                    Exit For
                End If
            Next

            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Command 0x38/0x01 with the header only; any datagram within about three seconds counts as
    ''' success.
    ''' </summary>
    Public Function JPulseDoor(ByVal IP As String, ByVal DoorID As Integer, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ReceivedStatus = 0
        Dim arrayData(8) As Byte

        Try
            arrayData(0) = &H0
            arrayData(1) = &H9
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H38 '8bit
            arrayData(7) = &H1 '8bit
            arrayData(8) = &H0 '0 - 2

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    Exit For
                End If
            Next

            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Request 0x30/0x02. The 0xB0/0x02 reply is decoded into pDateTime (year high byte first at 9
    ''' and 10, then month to second) and copied to param.
    ''' </summary>
    Public Function JGetDateTime(ByVal IP As String, ByVal DoorID As Integer, ByRef param As nDateTime, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ReceivedStatus = 0
        Dim arrayData(8) As Byte

        Try
            arrayData(0) = &H0
            arrayData(1) = &H9
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H30 '8bit
            arrayData(7) = &H2 '8bit
            arrayData(8) = &H0 '0 - 2

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Dim i As Integer = 1
            For i = 1 To 30
                Thread.Sleep(100)
                If (ReceivedStatus = 1) Then
                    ' nDateTime is all Integers, so param gets an independent copy.
                    param = pDateTime
                    Exit For
                End If
            Next

            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the local clock with command 0x30/0x01: year as two bytes, high first, then month,
    ''' day, hour, minute and second as one byte each. Unlike the other requests, it waits a single
    ''' fixed 500 ms and checks the flag once, so a reply after that point counts as a timeout.
    ''' </summary>
    Public Function JSendDateTime(ByVal IP As String, ByVal DoorID As Integer, ByRef err As String) As Boolean
        Dim bolReplyReceived As Boolean = False
        ReceivedStatus = 0
        ' Sixteen bytes, the length written to byte 1 (0x10).
        Dim arrayData(15) As Byte
        Try
            arrayData(0) = &H0
            arrayData(1) = &H10
            arrayData(2) = &H0
            arrayData(3) = &H0
            arrayData(4) = &H1
            arrayData(5) = DoorID '1 - 64
            arrayData(6) = &H30 '8bit
            arrayData(7) = &H1 '8bit
            arrayData(8) = &H0 '0 - 2

            Dim arraytemp(1) As Byte
            ' The two-element array is replaced by the four bytes GetBytes returns for the Integer
            ' year, and only the low two are used. Example: 2024 = 0x07E8 gives bytes 0x07, 0xE8.
            arraytemp = BitConverter.GetBytes(Now.Year)
            arrayData(9) = arraytemp(1)
            arrayData(10) = arraytemp(0)
            ' Month, day, hour, minute and second never exceed 59, so each fits in one byte.
            arrayData(11) = Now.Month
            arrayData(12) = Now.Day
            arrayData(13) = Now.Hour
            arrayData(14) = Now.Minute
            arrayData(15) = Now.Second

            Dim sent As Integer
            GetByteCheckSum(arrayData)
            udpClient.Connect(IPAddress.Parse(IP), 2003)
            sent = udpClient.Send(arrayData, arrayData.Length)

            Thread.Sleep(500)
            If (ReceivedStatus = 1) Then
                ReceivedStatus = 0
                bolReplyReceived = True
            Else
                bolReplyReceived = False
                err = "Time Out"
            End If
            Return bolReplyReceived
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Sums every byte from index 4 to the end and writes the sum as a high byte into aData(2) and
    ''' a low byte into aData(3). Bytes 0 to 3 are left out, so the checksum never counts itself.
    ''' Example: header bytes 4 to 8 = 1, 5, 0x38, 0x01, 0 sum to 63, giving 0 and 63. Callers here
    ''' ignore the Boolean result and rely on the in-place write.
    ''' </summary>
    Public Function GetByteCheckSum(ByRef aData() As Byte) As Boolean
        Dim dlow As Integer = 0
        Dim i As Integer
        ' i is reused: after this loop it holds aData.Length, and it is reset to 0 before counting
        ' the high byte.
        For i = &H4 To aData.Length - 1
            dlow += aData(i)
        Next

        If (dlow > 255) Then
            i = 0
            ' Repeated subtraction divides by 256. A sum of 300 leaves i = 1 and dlow = 44, so
            ' bytes 2 and 3 become 0x01 and 0x2C. For the largest packet here, 125 summed bytes of
            ' at most 255 give 31875, so i reaches at most 124 and fits in a byte.
            While (dlow > 255)
                i += 1
                dlow -= 256
            End While
            aData(2) = i
            aData(3) = dlow
        Else
            aData(2) = 0
            aData(3) = dlow
        End If

    End Function

    ''' <summary>
    ''' Returns a new array with the bytes in reverse order; for example, {1, 2, 3} becomes {3, 2,
    ''' 1}. The argument is not changed despite ByRef. An empty array gives an empty result, since
    ''' bByte(-1) declares zero elements.
    ''' </summary>
    Public Function ConvertByteRevert(ByRef aByte() As Byte) As Byte()
        Dim bByte(aByte.Length - 1) As Byte
        For i As Integer = 0 To aByte.Length - 1
            ' Index i of the result takes index Length - 1 - i of the input, so the first and last
            ' bytes swap, then the second and second-to-last, and so on.
            bByte(i) = aByte(aByte.Length - 1 - i)
        Next
        Return bByte
    End Function

End Class
