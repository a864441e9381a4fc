' Stands in for the controller command server behind TorteRix's FalcoCommandClient: the
' object Mono creates for `New TorteRix.FalcoCommandClient`, called through its COM-callable
' wrapper (CommandServerModule registers it). Each set call keeps what was sent to that
' controller (address, port, door id) and answers success (0); each get call answers what was
' last sent there, or an empty record; clear calls drop what was kept. The link check the jobs
' make first (FalcoGetDateTime) and the alarm parameter read and clear go to the controller at
' that address through NetFalcoLibrary, as the NetFalco jobs do: where none answers, they
' return 1 with its error text. The firmware version is this stand-in's own. The broadcast
' detection lists the controllers it holds and the controller stand-in on 127.0.0.1. Members no
' caller uses just return. The members follow the interface's order, which is the order of the
' wrapper's table.
Imports System.Runtime.InteropServices
Imports TorteRix

<ComVisible(True)>
Public Class CommandClient
    Implements IMinonoCommandClient

    ' What was sent, by controller and record: "address:port/door record".
    Private Shared ReadOnly Sent As New Dictionary(Of String, Object)
    ' The controllers the last broadcasts found, in order.
    Private ReadOnly Found As New List(Of String)

    Private Shared Function Key(ip As String, port As Integer, door As Integer, what As String) As String
        Return ip & ":" & port & "/" & door & " " & what
    End Function

    Private Shared Function Keep(ip As String, port As Integer, door As Integer, what As String, value As Object) As Short
        SyncLock Sent
            Sent(Key(ip, port, door, what)) = value
        End SyncLock
        Return 0
    End Function

    ' Answers what was last sent; with nothing sent, the reply stays as it came (empty).
    Private Shared Function Give(Of T)(ByRef reply As T, ip As String, port As Integer, door As Integer, what As String) As Short
        SyncLock Sent
            If Sent.ContainsKey(Key(ip, port, door, what)) Then reply = DirectCast(Sent(Key(ip, port, door, what)), T)
        End SyncLock
        Return 0
    End Function

    ' Drops the record, with the records under it ("Card" drops every "Card n"; "" all of them).
    Private Shared Function Drop(ip As String, port As Integer, door As Integer, what As String) As Short
        Dim k = Key(ip, port, door, what)
        SyncLock Sent
            For Each held In Sent.Keys.Where(Function(x) x = k OrElse x.StartsWith(k.TrimEnd() & " ")).ToList()
                Sent.Remove(held)
            Next
        End SyncLock
        Return 0
    End Function

    Sub dummyFunc1(param As AutoPinTimezoneStruct) Implements IMinonoCommandClient.dummyFunc1
    End Sub
    Sub dummyFunc2(param As TimesetStruct) Implements IMinonoCommandClient.dummyFunc2
    End Sub
    Sub dummyFunc3(param As TimezoneStruct) Implements IMinonoCommandClient.dummyFunc3
    End Sub
    Sub dummyFunc4(param As CardDbStruct) Implements IMinonoCommandClient.dummyFunc4
    End Sub
    Sub dummyFunc5(param As VisitorCardDbStruct) Implements IMinonoCommandClient.dummyFunc5
    End Sub
    Sub dummyFunc6(param As HolidayTimesetStruct) Implements IMinonoCommandClient.dummyFunc6
    End Sub
    Sub dummyFunc7(param As AlarmHolidayTimesetStruct) Implements IMinonoCommandClient.dummyFunc7
    End Sub
    Sub dummyFunc8(param As OutputSirenHolidayTimesetStruct) Implements IMinonoCommandClient.dummyFunc8
    End Sub
    Sub dummyFunc9(param As AlarmParameterStruct) Implements IMinonoCommandClient.dummyFunc9
    End Sub
    Sub dummyFunc10(param As LiftAccessRangeStruct) Implements IMinonoCommandClient.dummyFunc10
    End Sub
    Sub dummyFunc11(param As OutputSirenTimeDurationStruct) Implements IMinonoCommandClient.dummyFunc11
    End Sub
    Sub dummyFunc12(param As OutputSirenTimesetStruct) Implements IMinonoCommandClient.dummyFunc12
    End Sub
    Sub dummyFunc13(param As OutputSirenTimezoneStruct) Implements IMinonoCommandClient.dummyFunc13
    End Sub
    Sub dummyFunc14(param As OutputSirenOnOffStruct) Implements IMinonoCommandClient.dummyFunc14
    End Sub
    Sub dummyFunc15(param As OutputSirenChannelTimezoneStruct) Implements IMinonoCommandClient.dummyFunc15
    End Sub
    Function FalcoSetDateTime(ip As String, port As Integer, door As Integer, ayear As Short, amonth As Byte, aday As Byte, ahour As Byte, aminute As Byte, asecond As Byte, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetDateTime
        Return Keep(ip, port, door, "DateTime", New DateTimeStruct With {.Year = ayear, .Month = amonth, .Day = aday, .Hour = ahour, .Minute = aminute, .Second = asecond})
    End Function
    Function FalcoGetDateTime(ip As String, port As Integer, door As Integer, ByRef reply As DateTimeStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoGetDateTime
        Dim falco As New NetFalcoLibrary.NetFalco(), clock As NetFalcoLibrary.NetFalco.nDateTime
        Dim answers = falco.JGetDateTime(ip, door, clock, err)
        falco.Dispose()
        If Not answers Then Return 1
        Return Give(reply, ip, port, door, "DateTime")
    End Function
    Function FalcoSetDoorParameter(ip As String, port As Integer, door As Integer, ByRef adoorparameter As DoorParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetDoorParameter
        Return Keep(ip, port, door, "DoorParameter", adoorparameter)
    End Function
    Function FalcoGetDoorParameter(ip As String, port As Integer, door As Integer, ByRef reply As DoorParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoGetDoorParameter
        Return Give(reply, ip, port, door, "DoorParameter")
    End Function
    Function MinonoClearDoorParameter(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearDoorParameter
    End Function
    Function FalcoSetSecurityMode(ip As String, port As Integer, door As Integer, asecuritymode As Byte, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetSecurityMode
        Return Keep(ip, port, door, "SecurityMode", asecuritymode)
    End Function
    Function MinonoSetTimeset(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef atimeset As TimesetArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetTimeset
    End Function
    Function MinonoGetTimeset(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef atimeset As TenByteArrayStruct, ByRef reply As TimesetArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetTimeset
    End Function
    Function MinonoClearTimeset(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearTimeset
    End Function
    Function MinonoSetTimezone(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef atimezone As TimezoneArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetTimezone
    End Function
    Function MinonoGetTimeZone(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef atimezone As TenByteArrayStruct, ByRef reply As TimezoneArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetTimeZone
    End Function
    Function MinonoClearTimeZone(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearTimeZone
    End Function
    Function MinonoSetHolidayTimeset(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aholidaytimeset As HolidayTimesetArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetHolidayTimeset
    End Function
    Function MinonoGetHolidayTimeSet(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aholidaytimeset As TenByteArrayStruct, ByRef reply As HolidayTimesetArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetHolidayTimeSet
    End Function
    Function FalcoClearHolidayTimeSet(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoClearHolidayTimeSet
        Return Drop(ip, port, door, "Holiday")
    End Function
    Function MinonoSetCardDb(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef acarddb As CardDbArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetCardDb
    End Function
    Function MinonoGetCardDb(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef acardno As TenLongArrayStruct, ByRef reply As CardDbArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetCardDb
    End Function
    Function MinonoClearCardDb(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef acardno As TenLongArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearCardDb
    End Function
    Function MinonoUpdateCardDb(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef acarddb As CardDbArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoUpdateCardDb
    End Function
    Function MinonoResetCardLockOut(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef acardno As TenLongArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoResetCardLockOut
    End Function
    Function MinonoResetAntipass(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef acardno As TenLongArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoResetAntipass
    End Function
    Function FalcoClearAllCardDb(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoClearAllCardDb
        Return Drop(ip, port, door, "Card")
    End Function
    Function MinonoSetVisitorCardDb(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef acarddb As VisitorCardDbArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetVisitorCardDb
    End Function
    Function MinonoGetVisitorCardDb(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef acardno As TenLongArrayStruct, ByRef reply As VisitorCardDbArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetVisitorCardDb
    End Function
    Function MinonoClearVisitorCardDb(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef acardno As TenLongArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearVisitorCardDb
    End Function
    Function MinonoUpdateVisitorCardDb(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef acarddb As VisitorCardDbArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoUpdateVisitorCardDb
    End Function
    Function MinonoResetVisitorCardLockOut(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef acardno As TenLongArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoResetVisitorCardLockOut
    End Function
    Function MinonoResetVisitorAntipass(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef acardno As TenLongArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoResetVisitorAntipass
    End Function
    Function FalcoClearAllVisitorCardDb(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoClearAllVisitorCardDb
        Return Drop(ip, port, door, "Visitor")
    End Function
    Function FalcoClearAllMemory(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoClearAllMemory
        Return Drop(ip, port, door, "")
    End Function
    Function FalcoResetAllCardLockOut(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoResetAllCardLockOut
    End Function
    Function FalcoResetAllCardAntipass(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoResetAllCardAntipass
    End Function
    Function FalcoGetFirmwareVersion(ip As String, port As Integer, door As Integer, ByRef reply As String, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoGetFirmwareVersion
        Dim assemblyName = GetType(CommandClient).Assembly.GetName()
        reply = assemblyName.Name & " " & assemblyName.Version.ToString()
    End Function
    Function FalcoPulseDoorOpen(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoPulseDoorOpen
    End Function
    Function MinonoPulseDoorClose(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoPulseDoorClose
    End Function
    Function FalcoEntryBarrierOpen(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoEntryBarrierOpen
    End Function
    Function MinonoEntryBarrierClose(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoEntryBarrierClose
    End Function
    Function FalcoExitBarrierOpen(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoExitBarrierOpen
    End Function
    Function MinonoExitBarrierClose(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoExitBarrierClose
    End Function
    Function MinonoUpdateGlobalAntipassStatus(ip As String, port As Integer, door As Integer, agroupid As Byte, acardno As Integer, acardstatus As Byte, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoUpdateGlobalAntipassStatus
    End Function
    Function MinonoUpdateCardReportStatus(ip As String, port As Integer, door As Integer, agroupid As Byte, acardno As Integer, acardstatus As Byte, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoUpdateCardReportStatus
    End Function
    Function MinonoResetAllCardReportStatus(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoResetAllCardReportStatus
    End Function
    Function FalcoAlarmArmControl(ip As String, port As Integer, door As Integer, aarmcontrol As Byte, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoAlarmArmControl
        Return Keep(ip, port, door, "Arm", aarmcontrol)
    End Function
    Function FalcoGetAlarmStatus(ip As String, port As Integer, door As Integer, ByRef aarmstatus As Byte, ByRef ainputstatus As Byte, ByRef aoutputstatus As Byte, ByRef ainputstatus2 As Byte, ByRef aoutputstatus2 As Byte, ByRef ainputstatus3 As Byte, ByRef aoutputstatus3 As Byte, ByRef ainputstatus4 As Byte, ByRef aoutputstatus4 As Byte, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoGetAlarmStatus
        Give(aarmstatus, ip, port, door, "Arm")
        Give(aoutputstatus, ip, port, door, "Output 0")
        Give(aoutputstatus2, ip, port, door, "Output 1")
        Give(aoutputstatus3, ip, port, door, "Output 2")
        Return Give(aoutputstatus4, ip, port, door, "Output 3")
    End Function
    Function FalcoAlarmOutputControl(ip As String, port As Integer, door As Integer, aarmcontrolid As Byte, acontrolmask As Byte, acontrolstatus As Byte, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoAlarmOutputControl
        Dim status As Byte
        Give(status, ip, port, door, "Output " & aarmcontrolid)
        Return Keep(ip, port, door, "Output " & aarmcontrolid, (status And Not acontrolmask) Or (acontrolstatus And acontrolmask))
    End Function
    Function MinonoSetAlarmParameter(ip As String, port As Integer, door As Integer, ByRef aalarmparameter As AlarmParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetAlarmParameter
    End Function
    Function FalcoGetAlarmParameter(ip As String, port As Integer, door As Integer, ByRef reply As AlarmParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoGetAlarmParameter
        Dim falco As New NetFalcoLibrary.NetFalco(), read As New NetFalcoLibrary.NetFalco.nAlarmParameter(10)
        Dim answers = falco.JGetAlarmParameter(ip, door, read, err)
        falco.Dispose()
        If Not answers Then Return 1
        ' NetFalco's record has the same fields under the same names.
        Dim record As ValueType = New AlarmParameterStruct With {.AlarmPin = read.AlarmPin.Select(Function(p) New AutoPinTimezoneStruct With {.AutoPin_TZ = p.AutoPin_TZ, .AutoPinNo = p.AutoPinNo}).ToArray()}
        For Each field In GetType(AlarmParameterStruct).GetFields().Where(Function(f) f.FieldType Is GetType(Byte))
            field.SetValue(record, GetType(NetFalcoLibrary.NetFalco.nAlarmParameter).GetField(field.Name).GetValue(read))
        Next
        reply = record
    End Function
    Function FalcoClearAlarmParameter(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoClearAlarmParameter
        ' The controller's alarm parameters are cleared by sending it an empty record.
        Dim falco As New NetFalcoLibrary.NetFalco()
        Dim answers = falco.JSetAlarmParameter(ip, door, New NetFalcoLibrary.NetFalco.nAlarmParameter(10), err)
        falco.Dispose()
        If Not answers Then Return 1
    End Function
    Function MinonoSetAlarmHolidayTimeSet(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aholidaytimeset As HolidayTimesetArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetAlarmHolidayTimeSet
    End Function
    Function MinonoGetAlarmHolidayTimeSet(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aholidaytimeset As TenByteArrayStruct, ByRef reply As HolidayTimesetArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetAlarmHolidayTimeSet
    End Function
    Function MinonoClearAlarmHolidayTimeSet(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearAlarmHolidayTimeSet
    End Function
    Function MinonoSetLiftRangeSet(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aliftaccessrangeset As LiftAccessRangeArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetLiftRangeSet
    End Function
    Function MinonoGetLiftRangeSet(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aliftaccessrangeset As TenByteArrayStruct, ByRef reply As LiftAccessRangeArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetLiftRangeSet
    End Function
    Function FalcoClearLiftRangeSet(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoClearLiftRangeSet
        Return Drop(ip, port, door, "Lift")
    End Function
    Function MinonoSetOutputSirenTimeDuration(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aoutputsirentimeduration As OutputSirenTimeDurationArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetOutputSirenTimeDuration
    End Function
    Function MinonoGetOutputSirenTimeDuration(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aoutputsirentimeduration As TenByteArrayStruct, ByRef reply As OutputSirenTimeDurationArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetOutputSirenTimeDuration
    End Function
    Function MinonoClearOutputSirenTimeDuration(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearOutputSirenTimeDuration
    End Function
    Function MinonoSetOutputSirenTimeset(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aoutputsirentimeset As OutputSirenTimesetArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetOutputSirenTimeset
    End Function
    Function MinonoGetOutputSirenTimeSet(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aoutputsirentimeset As TenByteArrayStruct, ByRef reply As OutputSirenTimesetArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetOutputSirenTimeSet
    End Function
    Function MinonoClearOutputSirenTimeSet(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearOutputSirenTimeSet
    End Function
    Function MinonoSetOutputSirenTimezone(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aoutputsirentimezone As OutputSirenTimezoneArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetOutputSirenTimezone
    End Function
    Function MinonoGetOutputSirenTimeZone(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aoutputsirentimezone As TenByteArrayStruct, ByRef reply As OutputSirenTimezoneArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetOutputSirenTimeZone
    End Function
    Function MinonoClearOutputSirenTimeZone(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearOutputSirenTimeZone
    End Function
    Function MinonoSetOutputSirenHolidayTimeSet(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aholidaytimeset As HolidayTimesetArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetOutputSirenHolidayTimeSet
    End Function
    Function MinonoGetOutputSirenHolidayTimeSet(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aholidaytimeset As TenByteArrayStruct, ByRef reply As OutputSirenHolidayTimesetArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetOutputSirenHolidayTimeSet
    End Function
    Function MinonoClearOutputSirenHolidayTimeSet(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearOutputSirenHolidayTimeSet
    End Function
    Function MinonoSetOutputSirenOn(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aoutputsirenonoff As OutputSirenOnOffArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetOutputSirenOn
    End Function
    Function MinonoSetOutputSirenOff(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aoutputsirenonoff As OutputSirenOnOffArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetOutputSirenOff
    End Function
    Function MinonoSetOutputSirenChannelTimezone(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aoutputsirenchanneltimezone As OutputSirenChannelTimezoneArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetOutputSirenChannelTimezone
    End Function
    Function MinonoGetOutputSirenChannelTimezone(ip As String, port As Integer, door As Integer, apacketcount As Byte, ByRef aoutputsirenchanneltimezone As TenByteArrayStruct, ByRef reply As OutputSirenChannelTimezoneArrayStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetOutputSirenChannelTimezone
    End Function
    Function MinonoClearOutputSirenChannelTimezone(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearOutputSirenChannelTimezone
    End Function
    Function MinonoSetNetworkParameter(ip As String, port As Integer, door As Integer, amode As Byte, amode2 As Byte, aip As String, amac As String, agatewayip As String, anetmask As String, adestip As String, adesttcpport As Short, asrcip As String, asrcudpport As Short, ainfodestip As String, ainfodestport As Short, adevicename As String, apassword As String, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetNetworkParameter
    End Function
    Function FalcoGetNetworkParameter(ip As String, port As Integer, door As Integer, ByRef reply As NetworkParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoGetNetworkParameter
        Return Give(reply, ip, 0, 0, "Network")
    End Function
    Function MinonoClearNetworkParameter(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearNetworkParameter
    End Function
    Function MinonoSetIPWithMAC(ip As String, port As Integer, door As Integer, amac As String, aip As String, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetIPWithMAC
    End Function
    Function FalcoLogin(ip As String, port As Integer, door As Integer, apassword As String, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoLogin
    End Function
    Function FalcoLogout(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoLogout
    End Function
    Function MinonoReboot(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoReboot
    End Function
    Function MinonoInit(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoInit
    End Function
    Function FalcoSetTrPtr(ip As String, port As Integer, door As Integer, acurrenttrptr As Integer, atotaltrptr As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetTrPtr
        Keep(ip, port, door, "TrPtr", acurrenttrptr)
        Return Keep(ip, port, door, "TrTotal", atotaltrptr)
    End Function
    Function FalcoGetTrPtr(ip As String, port As Integer, door As Integer, ByRef acurrenttrptr As Integer, ByRef atotaltrptr As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoGetTrPtr
        Give(acurrenttrptr, ip, port, door, "TrPtr")
        Return Give(atotaltrptr, ip, port, door, "TrTotal")
    End Function
    Function MinonoResetTrPtr(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoResetTrPtr
    End Function
    Function FalcoQuickSetTimeset(ip As String, port As Integer, door As Integer, ByRef atimeset As TimesetStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickSetTimeset
        Return Keep(ip, port, door, "Timeset " & atimeset.TimesetNo, atimeset)
    End Function
    Function FalcoQuickGetTimeset(ip As String, port As Integer, door As Integer, atimeset As Byte, ByRef reply As TimesetStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickGetTimeset
        Return Give(reply, ip, port, door, "Timeset " & atimeset)
    End Function
    Function FalcoQuickSetTimezone(ip As String, port As Integer, door As Integer, ByRef atimezone As TimezoneStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickSetTimezone
        Return Keep(ip, port, door, "Timezone " & atimezone.TimeZoneNo, atimezone)
    End Function
    Function FalcoQuickGetTimeZone(ip As String, port As Integer, door As Integer, atimezone As Byte, ByRef reply As TimezoneStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickGetTimeZone
        Return Give(reply, ip, port, door, "Timezone " & atimezone)
    End Function
    Function FalcoQuickSetHolidayTimeset(ip As String, port As Integer, door As Integer, ByRef aholidaytimeset As HolidayTimesetStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickSetHolidayTimeset
        Return Keep(ip, port, door, "Holiday " & aholidaytimeset.HolidayNo, aholidaytimeset)
    End Function
    Function FalcoQuickGetHolidayTimeSet(ip As String, port As Integer, door As Integer, aholidaytimeset As Byte, ByRef reply As HolidayTimesetStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickGetHolidayTimeSet
        Return Give(reply, ip, port, door, "Holiday " & aholidaytimeset)
    End Function
    Function FalcoQuickSetCardDb(ip As String, port As Integer, door As Integer, ByRef acarddb As CardDbStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickSetCardDb
        Return Keep(ip, port, door, "Card " & acarddb.CardNo, acarddb)
    End Function
    Function FalcoQuickGetCardDb(ip As String, port As Integer, door As Integer, acardno As Integer, ByRef reply As CardDbStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickGetCardDb
        ' A card it doesn't hold is an empty slot: time zone 255.
        reply = New CardDbStruct With {.CardNo = acardno, .AccessTimeZone = 255}
        Return Give(reply, ip, port, door, "Card " & acardno)
    End Function
    Function FalcoQuickClearCardDb(ip As String, port As Integer, door As Integer, acardno As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickClearCardDb
        Return Drop(ip, port, door, "Card " & acardno)
    End Function
    Function MinonoQuickUpdateCardDb(ip As String, port As Integer, door As Integer, ByRef acarddb As CardDbStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickUpdateCardDb
    End Function
    Function MinonoQuickResetCardLockOut(ip As String, port As Integer, door As Integer, acardno As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickResetCardLockOut
    End Function
    Function MinonoQuickResetAntipass(ip As String, port As Integer, door As Integer, acardno As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickResetAntipass
    End Function
    Function FalcoQuickSetVisitorCardDb(ip As String, port As Integer, door As Integer, ByRef acarddb As VisitorCardDbStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickSetVisitorCardDb
        Return Keep(ip, port, door, "Visitor " & acarddb.CardNo, acarddb)
    End Function
    Function FalcoQuickGetVisitorCardDb(ip As String, port As Integer, door As Integer, acardno As Integer, ByRef reply As VisitorCardDbStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickGetVisitorCardDb
        reply = New VisitorCardDbStruct With {.CardNo = acardno, .AccessTimeZone = 255}
        Return Give(reply, ip, port, door, "Visitor " & acardno)
    End Function
    Function FalcoQuickClearVisitorCardDb(ip As String, port As Integer, door As Integer, acardno As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickClearVisitorCardDb
        Return Drop(ip, port, door, "Visitor " & acardno)
    End Function
    Function MinonoQuickUpdateVisitorCardDb(ip As String, port As Integer, door As Integer, ByRef acarddb As VisitorCardDbStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickUpdateVisitorCardDb
    End Function
    Function MinonoQuickResetVisitorCardLockOut(ip As String, port As Integer, door As Integer, acardno As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickResetVisitorCardLockOut
    End Function
    Function MinonoQuickResetVisitorAntipass(ip As String, port As Integer, door As Integer, acardno As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickResetVisitorAntipass
    End Function
    Function FalcoQuickSetAlarmHolidayTimeSet(ip As String, port As Integer, door As Integer, ByRef aholidaytimeset As HolidayTimesetStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickSetAlarmHolidayTimeSet
        Return Keep(ip, port, door, "AlarmHoliday " & aholidaytimeset.HolidayNo, aholidaytimeset)
    End Function
    Function FalcoQuickSetLiftRangeSet(ip As String, port As Integer, door As Integer, ByRef aliftaccessrangeset As LiftAccessRangeStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickSetLiftRangeSet
        Return Keep(ip, port, door, "Lift " & aliftaccessrangeset.LiftAccessNo, aliftaccessrangeset)
    End Function
    Function FalcoQuickGetLiftRangeSet(ip As String, port As Integer, door As Integer, aliftaccessrangeset As Byte, ByRef reply As LiftAccessRangeStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickGetLiftRangeSet
        Return Give(reply, ip, port, door, "Lift " & aliftaccessrangeset)
    End Function
    Function MinonoQuickSetOutputSirenTimeDuration(ip As String, port As Integer, door As Integer, ByRef aoutputsirentimeduration As OutputSirenTimeDurationStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickSetOutputSirenTimeDuration
    End Function
    Function MinonoQuickGetOutputSirenTimeDuration(ip As String, port As Integer, door As Integer, aoutputsirentimeduration As Byte, ByRef reply As OutputSirenTimeDurationStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickGetOutputSirenTimeDuration
    End Function
    Function MinonoQuickSetOutputSirenTimeset(ip As String, port As Integer, door As Integer, ByRef aoutputsirentimeset As OutputSirenTimesetStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickSetOutputSirenTimeset
    End Function
    Function MinonoQuickGetOutputSirenTimeSet(ip As String, port As Integer, door As Integer, aoutputsirentimeset As Byte, ByRef reply As OutputSirenTimesetStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickGetOutputSirenTimeSet
    End Function
    Function MinonoQuickSetOutputSirenTimezone(ip As String, port As Integer, door As Integer, ByRef aoutputsirentimezone As OutputSirenTimezoneStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickSetOutputSirenTimezone
    End Function
    Function MinonoQuickGetOutputSirenTimeZone(ip As String, port As Integer, door As Integer, aoutputsirentimezone As Byte, ByRef reply As OutputSirenTimezoneStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickGetOutputSirenTimeZone
    End Function
    Function MinonoQuickSetOutputSirenHolidayTimeSet(ip As String, port As Integer, door As Integer, ByRef aholidaytimeset As HolidayTimesetStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickSetOutputSirenHolidayTimeSet
    End Function
    Function MinonoQuickGetOutputSirenHolidayTimeSet(ip As String, port As Integer, door As Integer, aholidaytimeset As Byte, ByRef reply As OutputSirenHolidayTimesetStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickGetOutputSirenHolidayTimeSet
    End Function
    Function MinonoQuickSetOutputSirenOn(ip As String, port As Integer, door As Integer, ByRef aoutputsirenonoff As OutputSirenOnOffStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickSetOutputSirenOn
    End Function
    Function MinonoQuickSetOutputSirenOff(ip As String, port As Integer, door As Integer, ByRef aoutputsirenonoff As OutputSirenOnOffStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickSetOutputSirenOff
    End Function
    Function MinonoQuickSetOutputSirenChannelTimezone(ip As String, port As Integer, door As Integer, ByRef aoutputsirenchanneltimezone As OutputSirenChannelTimezoneStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickSetOutputSirenChannelTimezone
    End Function
    Function MinonoQuickGetOutputSirenChannelTimezone(ip As String, port As Integer, door As Integer, aoutputsirenchanneltimezone As Byte, ByRef reply As OutputSirenChannelTimezoneStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoQuickGetOutputSirenChannelTimezone
    End Function
    Function MinonoBroadcastDateTime(ip As String, port As Integer, ayear As Short, amonth As Byte, aday As Byte, ahour As Byte, aminute As Byte, asecond As Byte, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoBroadcastDateTime
    End Function
    Function GetControllerCount() As Short Implements IMinonoCommandClient.GetControllerCount
        Return Found.Count
    End Function
    Function EnumControllerInfo(aidx As Integer, ByRef aip As String, ByRef amac As String, ByRef aname As String) As Boolean Implements IMinonoCommandClient.EnumControllerInfo
        If aidx >= Found.Count Then Return False
        Dim network As NetworkParameterStruct
        aip = Found(aidx)
        Give(network, aip, 0, 0, "Network")
        amac = If(network.MAC, "")
        aname = If(network.DeviceName, "")
        Return True
    End Function
    Function FalcoBroadcastGetNetworkParameter(ip As String, port As Short, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoBroadcastGetNetworkParameter
        SyncLock Sent
            For Each held In Sent.Keys.Select(Function(k) k.Substring(0, k.IndexOf(":"))).Concat({"127.0.0.1"})
                If Not Found.Contains(held) Then Found.Add(held)
            Next
        End SyncLock
        Return 0
    End Function
    Function FalcoSetNetworkParameterWithMAC(ip As String, arefmac As String, ByRef acmdstruct As NetworkParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetNetworkParameterWithMAC
        ' Network parameters belong to the controller's (new) address; the set names no door.
        Return Keep(acmdstruct.IP, 0, 0, "Network", acmdstruct)
    End Function
    Function MinonoBroadcastPulseDoorOpen(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoBroadcastPulseDoorOpen
    End Function
    Sub ResetControllerCount() Implements IMinonoCommandClient.ResetControllerCount
        Found.Clear()
    End Sub
    Function FalcoSetLCDMessage(ip As String, port As Integer, door As Integer, afirstline As String, asecondline As String, athirdline As String, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetLCDMessage
        ' A null BSTR is the empty string.
        Return Keep(ip, port, door, "LCD", New LCDMessageStruct With {.FirstLine = If(afirstline, ""), .SecondLine = If(asecondline, ""), .ThirdLine = If(athirdline, "")})
    End Function
    Function FalcoGetLCDMessage(ip As String, port As Integer, door As Integer, ByRef reply As LCDMessageStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoGetLCDMessage
        reply = New LCDMessageStruct With {.FirstLine = "", .SecondLine = "", .ThirdLine = ""}
        Return Give(reply, ip, port, door, "LCD")
    End Function
    Function FalcoClearLCDMessage(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoClearLCDMessage
        Return Drop(ip, port, door, "LCD")
    End Function
    Function FalcoQuickGetAlarmHolidayTimeSet(ip As String, port As Integer, door As Integer, aholidaytimeset As Byte, ByRef reply As HolidayTimesetStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoQuickGetAlarmHolidayTimeSet
        Return Give(reply, ip, port, door, "AlarmHoliday " & aholidaytimeset)
    End Function
    Function FalcoSetHardwareParameter(ip As String, port As Integer, door As Integer, ByRef ahardwareparameter As HardwareParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetHardwareParameter
        Return Keep(ip, port, door, "Hardware", ahardwareparameter)
    End Function
    Function FalcoGetHardwareParameter(ip As String, port As Integer, door As Integer, ByRef reply As HardwareParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoGetHardwareParameter
        Return Give(reply, ip, port, door, "Hardware")
    End Function
    Function FalcoClearHardwareParameter(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoClearHardwareParameter
        Return Drop(ip, port, door, "Hardware")
    End Function
    Function MinonoUpdatePersonCounterStatus(ip As String, port As Integer, agroupperson As Byte, apersonno As Integer, asubgroupperson As Byte, asubpersonno As Integer, areserve1 As Byte, areserve2 As Byte, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoUpdatePersonCounterStatus
    End Function
    Function MinonoSetIOParameter(ip As String, port As Integer, door As Integer, ByRef aioparameter As IOParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetIOParameter
    End Function
    Function MinonoGetIOParameter(ip As String, port As Integer, door As Integer, ByRef reply As IOParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetIOParameter
    End Function
    Function MinonoClearIOParameter(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearIOParameter
    End Function
    Function FalcoSetIOInputParameter(ip As String, port As Integer, door As Integer, ByRef ainputparameter As IOInputParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetIOInputParameter
        Return Keep(ip, port, door, "Input " & ainputparameter.InputID, ainputparameter)
    End Function
    Function FalcoGetIOInputParameter(ip As String, port As Integer, door As Integer, ainputid As Short, ByRef reply As IOInputParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoGetIOInputParameter
        Return Give(reply, ip, port, door, "Input " & ainputid)
    End Function
    Function FalcoClearIOInputParameter(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoClearIOInputParameter
        Return Drop(ip, port, door, "Input")
    End Function
    Function FalcoSetTriggerOutputParameter(ip As String, port As Integer, door As Integer, ByRef aoutputparameter As IOOutputParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetTriggerOutputParameter
        Return Keep(ip, port, door, "Trigger " & aoutputparameter.OutParaSet, aoutputparameter)
    End Function
    Function MinonoGetTriggerOutputParameter(ip As String, port As Integer, door As Integer, azoneno As Short, ByRef reply As IOOutputParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetTriggerOutputParameter
    End Function
    Function MinonoClearTriggerOutputParameter(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearTriggerOutputParameter
    End Function
    Function FalcoSetOutputTypeParameter(ip As String, port As Integer, door As Integer, ByRef aoutputtypeparameter As OutputTypeParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetOutputTypeParameter
        Return Keep(ip, port, door, "OutputType " & aoutputtypeparameter.OutputTypeID, aoutputtypeparameter)
    End Function
    Function MinonoGetOutputTypeParameter(ip As String, port As Integer, door As Integer, aoutputypeid As Short, ByRef reply As OutputTypeParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetOutputTypeParameter
    End Function
    Function MinonoClearOutputTypeParameter(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearOutputTypeParameter
    End Function
    Function FalcoSetIOOutputParameter(ip As String, port As Integer, door As Integer, ByRef aindoutputparameter As IOIndOutputParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetIOOutputParameter
        Return Keep(ip, port, door, "IOOutput " & aindoutputparameter.OutputID, aindoutputparameter)
    End Function
    Function FalcoGetIOOutputParameter(ip As String, port As Integer, door As Integer, aoutputid As Short, ByRef reply As IOIndOutputParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoGetIOOutputParameter
        Return Give(reply, ip, port, door, "IOOutput " & aoutputid)
    End Function
    Function MinonoClearIOOutputParameter(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearIOOutputParameter
    End Function
    Function MinonoSetExtIOOperationType(ip As String, port As Integer, door As Integer, ByRef aextiooperationtype As ExtIOOperationTypeStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetExtIOOperationType
    End Function
    Function MinonoGetExtIOOperationType(ip As String, port As Integer, door As Integer, ByRef reply As ExtIOOperationTypeStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetExtIOOperationType
    End Function
    Function MinonoClearExtIOOperationType(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearExtIOOperationType
    End Function
    Function FalcoSetInternalOutputControl(ip As String, port As Integer, door As Integer, ByRef ainternaloutputparameter As InternalOutputControlParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetInternalOutputControl
        Return Keep(ip, port, door, "InternalOutput " & ainternaloutputparameter.ControlID, ainternaloutputparameter)
    End Function
    Function MinonoGetInternalOutputControl(ip As String, port As Integer, door As Integer, ByRef reply As InternalOutputControlParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetInternalOutputControl
    End Function
    Function MinonoSetInternalOutputControlByType(ip As String, port As Integer, door As Integer, ByRef ainternaloutputtypeparameter As InternalOutputControlByTypeParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetInternalOutputControlByType
    End Function
    Function MinonoGetInternalOutputControlByType(ip As String, port As Integer, door As Integer, ByRef reply As InternalOutputControlByTypeParameterStruct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetInternalOutputControlByType
    End Function
    Function MinonoPulseDoorClose64(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoPulseDoorClose64
    End Function
    Function FalcoSetCardDb64(ip As String, port As Integer, door As Integer, ByRef acarddb As CardDB64Struct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetCardDb64
        Return Keep(ip, port, door, "Card64 " & acarddb.CardNoSeg1 & " " & acarddb.CardNoSeg2, acarddb)
    End Function
    Function FalcoGetCardDb64(ip As String, port As Integer, door As Integer, acardno1 As Integer, acardno2 As Integer, ByRef reply As CardDB64Struct, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoGetCardDb64
        reply = New CardDB64Struct With {.CardNoSeg1 = acardno1, .CardNoSeg2 = acardno2, .AccessTimeZone = 255}
        Return Give(reply, ip, port, door, "Card64 " & acardno1 & " " & acardno2)
    End Function
    Function FalcoClearCardDb64(ip As String, port As Integer, door As Integer, acardno1 As Integer, acardno2 As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoClearCardDb64
        Return Drop(ip, port, door, "Card64 " & acardno1 & " " & acardno2)
    End Function
    Function MinonoClearCardLockOut64(ip As String, port As Integer, door As Integer, acardno1 As Integer, acardno2 As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearCardLockOut64
    End Function
    Function MinonoClearCardAntiPassback64(ip As String, port As Integer, door As Integer, acardno1 As Integer, acardno2 As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearCardAntiPassback64
    End Function
    Function MinonoClearAllCardDb64(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearAllCardDb64
    End Function
    Sub MinonoGetCardLocation64() Implements IMinonoCommandClient.MinonoGetCardLocation64
    End Sub
    Sub MinonoSetCardLocation64() Implements IMinonoCommandClient.MinonoSetCardLocation64
    End Sub
    Function MinonoSetVisitorCardDb64(ip As String, port As Integer, door As Integer, ByRef acarddb As CardDB64Struct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoSetVisitorCardDb64
    End Function
    Function MinonoGetVisitorCardDb64(ip As String, port As Integer, door As Integer, acardno1 As Integer, acardno2 As Integer, ByRef reply As CardDB64Struct, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetVisitorCardDb64
    End Function
    Function MinonoClearVisitorCardDb64(ip As String, port As Integer, door As Integer, acardno1 As Integer, acardno2 As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearVisitorCardDb64
    End Function
    Function MinonoClearVisitorCardLockOut64(ip As String, port As Integer, door As Integer, acardno1 As Integer, acardno2 As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearVisitorCardLockOut64
    End Function
    Function MinonoClearVisitorCardAntiPassback64(ip As String, port As Integer, door As Integer, acardno1 As Integer, acardno2 As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearVisitorCardAntiPassback64
    End Function
    Function MinonoClearAllVisitorCardDb64(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearAllVisitorCardDb64
    End Function
    Sub MinonoGetVisitorCardLocation64() Implements IMinonoCommandClient.MinonoGetVisitorCardLocation64
    End Sub
    Sub MinonoSetVisitorCardLocation64() Implements IMinonoCommandClient.MinonoSetVisitorCardLocation64
    End Sub
    Function MinonoUpdateGlobalAntipassStatus64(ip As String, port As Integer, door As Integer, agroupid As Short, acardno1 As Integer, acardno2 As Integer, acardstatus As Short, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoUpdateGlobalAntipassStatus64
    End Function
    Function MinonoUpdateCardReportStatus64(ip As String, port As Integer, door As Integer, agroupid As Short, acardno1 As Integer, acardno2 As Integer, acardstatus As Short, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoUpdateCardReportStatus64
    End Function
    Function MinonoResetAllCardReportStatus64(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoResetAllCardReportStatus64
    End Function
    Function FalcoSetDoorParameter64(ip As String, port As Integer, door As Integer, ByRef adoorparameter As DoorParameterStruct64, ByRef err As String) As Short Implements IMinonoCommandClient.FalcoSetDoorParameter64
        Return Keep(ip, port, door, "DoorParameter64", adoorparameter)
    End Function
    Function MinonoGetDoorParameter64(ip As String, port As Integer, door As Integer, ByRef reply As DoorParameterStruct64, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoGetDoorParameter64
    End Function
    Function MinonoClearDoorParameter64(ip As String, port As Integer, door As Integer, ByRef err As String) As Short Implements IMinonoCommandClient.MinonoClearDoorParameter64
    End Function
End Class
