' Sends commands to the access controllers listed in the session table "DController": it turns on
' security mode, pulses the exit barrier, the entry barrier and the door, and pushes alarm-holiday
' timesets and lift access ranges. Every method takes the same path. It creates one
' FalcoCommandClient and reads IP, TagName and DOORID from each row. It updates the page's
' progress text and probes the controller with FalcoGetDateTime, then sends its command only when
' that probe returns 0. Each outcome becomes a Log/Status row in a new "DResult" table, which is
' stored in Session("DResult") at the end. Callers must fill Session("DController") first, and
' each call replaces any earlier DResult rather than adding to it.
Imports System.IO.Directory
Imports System.Data
Imports System.Data.SqlClient
Imports System.Net.Dns
Imports System.Runtime.InteropServices
Imports TorteRix
Imports DevExpress.Utils
Imports DevExpress.Web
Imports DevExpress.Web.ASPxGridView
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Configuration

Partial Public Class DownloadStatus
    Inherits System.Web.UI.Page

    '____________Download Segment_______________

    Protected Sub DownloadSecurityOn()
        ' Turns on security mode for each listed door by calling FalcoSetSecurityMode with 1 as
        ' the mode argument. It does this only for controllers that answered the time probe.
        Dim [lib] As TorteRix.FalcoCommandClient
        Dim data As DataRow
        Dim ErrMsg As String
        Dim ErrNo As Integer
        Dim dt As DataTable
        Dim stat As Boolean

        ' A fresh two-column table is built on every call, so results from an earlier method are
        ' never mixed in. Both columns hold display text taken from local resources.
        Dim DownResult As New DataTable("DResult")
        DownResult.Columns.Add("Log", GetType(String))
        DownResult.Columns.Add("Status", GetType(String))

        ' The client is created before the Try, so a failed construction leaves nothing to
        ' release. Once inside the Try, every exit path, normal or exceptional, reaches
        ' ReleaseComObject.
        [lib] = New FalcoCommandClientClass
        Try
        ErrNo = 0
        stat = False
        ErrMsg = ""

        'ambil data DOOR yang telah didapat
        dt = Session("DController")

        ' Session("DController") must hold a DataTable with IP, TagName and DOORID columns. If it
        ' is Nothing, dt.Rows throws inside the Try. With zero rows the loop is skipped and an
        ' empty DResult is stored.
        For j As Integer = 0 To dt.Rows.Count - 1
            'ambil nama CONTROLLER dan ID DOOR
            Dim dip As String = dt.Rows(j).Item("IP")
            Dim dt1 As String = dt.Rows(j).Item("TagName")
            ' GetLocalResourceObject returns Nothing for a missing key, and ToString on it would
            ' throw. The empty Catch keeps the loop running, and progress simply keeps its
            ' previous text.
            Try
                progress = Me.GetLocalResourceObject("String90").ToString() & " : " & dt1 & "(" & dip & ")"
            Catch ex As Exception
            End Try

            Dim ti As TorteRix.DateTimeStruct
            ' The date-time read serves as a reachability check, and only its return code matters
            ' here. DOORID goes through Val, so "3" gives 3 and a non-numeric value gives 0. stat
            ' is assigned in both branches, so no result carries over from the previous door.
            ErrNo = [lib].FalcoGetDateTime(dip, 2003, Val(dt.Rows(j).Item("DOORID")), ti, ErrMsg)
            If ErrNo <> 0 Then
                stat = False
            Else
                stat = True
            End If

            If stat = True Then

                Dim ResultCode As Integer = 0
                'Fungsi download
                ResultCode = [lib].FalcoSetSecurityMode(dip, "2003", Val(dt.Rows(j).Item("DOORID")), 1, ErrMsg)

                ' Both outcomes of the command are audited and both rows get String8 as status.
                ' Only the Log resource tells them apart: String466 for a nonzero ResultCode,
                ' String477 for zero.
                If ResultCode <> 0 Then
                    data = DownResult.NewRow()
                    data("Log") = Me.GetLocalResourceObject("String466").ToString() & dt1
                    data("Status") = Me.GetLocalResourceObject("String8").ToString()
                    DownResult.Rows.Add(data)

                    ' AuditTrial receives the client host, the session user, the action path and
                    ' the row's Log text. If Session("Username") is Nothing, ToString throws and
                    ' the remaining doors are not processed.
                    Dim auditObj As New Utility
                    auditObj.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Security On", "Download Utility", data("Log").ToString)
                    auditObj = Nothing
                Else
                    data = DownResult.NewRow()
                    data("Log") = Me.GetLocalResourceObject("String477").ToString() & dt1
                    data("Status") = Me.GetLocalResourceObject("String8").ToString()
                    DownResult.Rows.Add(data)

                    Dim auditObj As New Utility
                    auditObj.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Security On", "Download Utility", data("Log").ToString)
                    auditObj = Nothing

                End If
            Else
                ' An unreachable controller gets a String9 row stamped with the current server
                ' time between << >> and status String6. No command is sent and no audit entry is
                ' written.
                data = DownResult.NewRow()
                data("Log") = Me.GetLocalResourceObject("String9").ToString() & dt1 & " <<" & DateTime.Now.ToString & ">>"
                data("Status") = Me.GetLocalResourceObject("String6").ToString()
                DownResult.Rows.Add(data)
            End If
        Next

        Finally
        ' After ReleaseComObject the client must not be touched again. This runs even when the
        ' loop throws.
        Marshal.ReleaseComObject([lib])
        End Try

        ' This line sits outside the Try, so it runs only when the loop finishes. If anything
        ' throws, the exception propagates after the release and Session("DResult") keeps its
        ' previous value.
        Session("DResult") = DownResult
    End Sub


    ''' <summary>
    ''' Follows the same probe-then-command flow as DownloadSecurityOn but calls
    ''' FalcoExitBarrierOpen, which takes no mode argument. It logs String48 for a nonzero result
    ''' and String49 for zero, and audits under "Download\Pulse Barrier Exit".
    ''' </summary>
    Protected Sub DownloadPulseBarrierExit()
        Dim [lib] As TorteRix.FalcoCommandClient
        Dim data As DataRow
        Dim ErrMsg As String
        Dim ErrNo As Integer
        Dim dt As DataTable
        Dim stat As Boolean

        Dim DownResult As New DataTable("DResult")
        DownResult.Columns.Add("Log", GetType(String))
        DownResult.Columns.Add("Status", GetType(String))

        [lib] = New FalcoCommandClientClass
        Try
        ErrNo = 0
        stat = False
        ErrMsg = ""

        'ambil data DOOR yang telah didapat
        dt = Session("DController")

        For j As Integer = 0 To dt.Rows.Count - 1
            'ambil nama CONTROLLER dan ID DOOR
            Dim dip As String = dt.Rows(j).Item("IP")
            Dim dt1 As String = dt.Rows(j).Item("TagName")
            Try
                progress = Me.GetLocalResourceObject("String90").ToString() & " : " & dt1 & "(" & dip & ")"
            Catch ex As Exception
            End Try

            Dim ti As TorteRix.DateTimeStruct
            ErrNo = [lib].FalcoGetDateTime(dip, 2003, Val(dt.Rows(j).Item("DOORID")), ti, ErrMsg)
            If ErrNo <> 0 Then
                stat = False
            Else
                stat = True
            End If

            If stat = True Then

                Dim ResultCode As Integer = 0
                'Fungsi download
                ResultCode = [lib].FalcoExitBarrierOpen(dip, 2003, Val(dt.Rows(j).Item("DOORID")), ErrMsg)

                ' Any nonzero return counts as the failure branch. Negative and positive codes are
                ' handled alike.
                If ResultCode <> 0 Then
                    data = DownResult.NewRow()
                    data("Log") = Me.GetLocalResourceObject("String48").ToString() & dt1
                    data("Status") = Me.GetLocalResourceObject("String8").ToString()
                    DownResult.Rows.Add(data)

                    Dim auditObj As New Utility
                    auditObj.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Pulse Barrier Exit", "Download Utility", data("Log").ToString)
                    auditObj = Nothing
                Else
                    data = DownResult.NewRow()
                    data("Log") = Me.GetLocalResourceObject("String49").ToString() & dt1
                    data("Status") = Me.GetLocalResourceObject("String8").ToString()
                    DownResult.Rows.Add(data)

                    Dim auditObj As New Utility
                    auditObj.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Pulse Barrier Exit", "Download Utility", data("Log").ToString)
                    auditObj = Nothing

                End If
            Else
                data = DownResult.NewRow()
                data("Log") = Me.GetLocalResourceObject("String9").ToString() & dt1 & " <<" & DateTime.Now.ToString & ">>"
                data("Status") = Me.GetLocalResourceObject("String6").ToString()
                DownResult.Rows.Add(data)
            End If
        Next

        Finally
        Marshal.ReleaseComObject([lib])
        End Try

        Session("DResult") = DownResult
    End Sub

    ''' <summary>
    ''' Same flow, but calls FalcoEntryBarrierOpen. It logs String50 for a nonzero result and
    ''' String51 for zero, and audits under "Download\Pulse Barrier Entry".
    ''' </summary>
    Protected Sub DownloadPulseBarrierEntry()
        Dim [lib] As TorteRix.FalcoCommandClient
        Dim data As DataRow
        Dim ErrMsg As String
        Dim ErrNo As Integer
        Dim dt As DataTable
        Dim stat As Boolean

        Dim DownResult As New DataTable("DResult")
        DownResult.Columns.Add("Log", GetType(String))
        DownResult.Columns.Add("Status", GetType(String))

        [lib] = New FalcoCommandClientClass
        Try
        ErrNo = 0
        stat = False
        ErrMsg = ""

        'ambil data DOOR yang telah didapat
        dt = Session("DController")

        For j As Integer = 0 To dt.Rows.Count - 1
            'ambil nama CONTROLLER dan ID DOOR
            Dim dip As String = dt.Rows(j).Item("IP")
            Dim dt1 As String = dt.Rows(j).Item("TagName")
            Try
                progress = Me.GetLocalResourceObject("String90").ToString() & " : " & dt1 & "(" & dip & ")"
            Catch ex As Exception
            End Try

            Dim ti As TorteRix.DateTimeStruct
            ErrNo = [lib].FalcoGetDateTime(dip, 2003, Val(dt.Rows(j).Item("DOORID")), ti, ErrMsg)
            If ErrNo <> 0 Then
                stat = False
            Else
                stat = True
            End If

            If stat = True Then

                Dim ResultCode As Integer = 0
                'Fungsi download
                ResultCode = [lib].FalcoEntryBarrierOpen(dip, 2003, Val(dt.Rows(j).Item("DOORID")), ErrMsg)

                If ResultCode <> 0 Then
                    data = DownResult.NewRow()
                    data("Log") = Me.GetLocalResourceObject("String50").ToString() & dt1
                    data("Status") = Me.GetLocalResourceObject("String8").ToString()
                    DownResult.Rows.Add(data)

                    Dim auditObj As New Utility
                    auditObj.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Pulse Barrier Entry", "Download Utility", data("Log").ToString)
                    auditObj = Nothing
                Else
                    data = DownResult.NewRow()
                    data("Log") = Me.GetLocalResourceObject("String51").ToString() & dt1
                    data("Status") = Me.GetLocalResourceObject("String8").ToString()
                    DownResult.Rows.Add(data)

                    Dim auditObj As New Utility
                    auditObj.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Pulse Barrier Entry", "Download Utility", data("Log").ToString)
                    auditObj = Nothing

                End If
            Else
                data = DownResult.NewRow()
                data("Log") = Me.GetLocalResourceObject("String9").ToString() & dt1 & " <<" & DateTime.Now.ToString & ">>"
                data("Status") = Me.GetLocalResourceObject("String6").ToString()
                DownResult.Rows.Add(data)
            End If
        Next

        Finally
        Marshal.ReleaseComObject([lib])
        End Try

        Session("DResult") = DownResult
    End Sub

    ''' <summary>
    ''' Same flow, but calls FalcoPulseDoorOpen. It logs String52 for a nonzero result and String53
    ''' for zero, and audits under "Download\Pulse Door Open".
    ''' </summary>
    Protected Sub DownloadPulseDoorOpen()
        Dim [lib] As TorteRix.FalcoCommandClient
        Dim data As DataRow
        Dim ErrMsg As String
        Dim ErrNo As Integer
        Dim dt As DataTable
        Dim stat As Boolean

        Dim DownResult As New DataTable("DResult")
        DownResult.Columns.Add("Log", GetType(String))
        DownResult.Columns.Add("Status", GetType(String))

        [lib] = New FalcoCommandClientClass
        Try
        ErrNo = 0
        stat = False
        ErrMsg = ""

        'ambil data DOOR yang telah didapat
        dt = Session("DController")

        For j As Integer = 0 To dt.Rows.Count - 1
            'ambil nama CONTROLLER dan ID DOOR
            Dim dip As String = dt.Rows(j).Item("IP")
            Dim dt1 As String = dt.Rows(j).Item("TagName")
            Try
                progress = Me.GetLocalResourceObject("String90").ToString() & " : " & dt1 & "(" & dip & ")"
            Catch ex As Exception
            End Try

            Dim ti As TorteRix.DateTimeStruct
            ErrNo = [lib].FalcoGetDateTime(dip, 2003, Val(dt.Rows(j).Item("DOORID")), ti, ErrMsg)
            If ErrNo <> 0 Then
                stat = False
            Else
                stat = True
            End If

            If stat = True Then

                Dim ResultCode As Integer = 0
                'Fungsi download
                ResultCode = [lib].FalcoPulseDoorOpen(dip, 2003, Val(dt.Rows(j).Item("DOORID")), ErrMsg)

                If ResultCode <> 0 Then
                    data = DownResult.NewRow()
                    data("Log") = Me.GetLocalResourceObject("String52").ToString() & dt1
                    data("Status") = Me.GetLocalResourceObject("String8").ToString()
                    DownResult.Rows.Add(data)

                    Dim auditObj As New Utility
                    auditObj.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Pulse Door Open", "Download Utility", data("Log").ToString)
                    auditObj = Nothing
                Else
                    data = DownResult.NewRow()
                    data("Log") = Me.GetLocalResourceObject("String53").ToString() & dt1
                    data("Status") = Me.GetLocalResourceObject("String8").ToString()
                    DownResult.Rows.Add(data)

                    Dim auditObj As New Utility
                    auditObj.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Pulse Door Open", "Download Utility", data("Log").ToString)
                    auditObj = Nothing

                End If
            Else
                ' As in the other pulse methods, unreachable doors are logged here but never
                ' audited.
                data = DownResult.NewRow()
                data("Log") = Me.GetLocalResourceObject("String9").ToString() & dt1 & " <<" & DateTime.Now.ToString & ">>"
                data("Status") = Me.GetLocalResourceObject("String6").ToString()
                DownResult.Rows.Add(data)
            End If
        Next

        Finally
        Marshal.ReleaseComObject([lib])
        End Try

        Session("DResult") = DownResult
    End Sub

    ''' <summary>
    ''' Sends every row of the AlarmHoliday table to each reachable door, one holiday per device
    ''' call, so the log gets one row per holiday per door. For example, 3 reachable doors and 4
    ''' holidays give 12 rows, and an unreachable door adds one String9 row instead. Unlike the
    ''' pulse methods, failures carry status String6 and the device error text, and nothing is
    ''' audited.
    ''' </summary>
    Protected Sub DownloadAlarmHoliday()
        Dim [lib] As TorteRix.FalcoCommandClient
        Dim data As DataRow
        Dim ErrMsg As String
        Dim ErrNo As Integer
        Dim dt As DataTable
        Dim stat As Boolean

        Dim DownResult As New DataTable("DResult")
        DownResult.Columns.Add("Log", GetType(String))
        DownResult.Columns.Add("Status", GetType(String))

        [lib] = New FalcoCommandClientClass
        Try
        ErrNo = 0
        stat = False
        ErrMsg = ""

        'ambil data DOOR yang telah didapat
        dt = Session("DController")

        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            'ambil nama CONTROLLER dan ID DOOR
            Dim dip As String = dt.Rows(i).Item("IP")
            Dim dt1 As String = dt.Rows(i).Item("TagName")
            Try
                progress = Me.GetLocalResourceObject("String90").ToString() & " : " & dt1 & "(" & dip & ")"
            Catch ex As Exception
            End Try

            'ambil data dari tiap PICG yang akan didownload
            Dim ti As TorteRix.DateTimeStruct
            ErrNo = [lib].FalcoGetDateTime(dip, 2003, Val(dt.Rows(i).Item("DOORID")), ti, ErrMsg)
            If ErrNo <> 0 Then
                stat = False
            Else
                stat = True
            End If

            If stat = True Then
                ' A separate connection is opened for each reachable door. The explicit Close
                ' calls run only on normal exit, and End Using still closes the connection if a
                ' device call throws.
                Using sqlConnlift As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                sqlConnlift.Open()
                ' One struct is reused for every holiday row. All four fields are overwritten on
                ' each read, so no value leaks from one holiday to the next.
                Dim currAlarmHoliday As New TorteRix.HolidayTimesetStruct()
                Dim sqlCmdAlarmHoliday As SqlCommand = New SqlCommand("select * from AlarmHoliday", sqlConnlift)
                Dim rdCmdAlarmHoliday As SqlDataReader = sqlCmdAlarmHoliday.ExecuteReader()

                While rdCmdAlarmHoliday.Read() = True
                    ' Val reads the leading number of the text, so "12" gives 12, "7x" gives 7,
                    ' and an empty or DBNull column (ToString gives "") gives 0. A malformed cell
                    ' therefore sends holiday 0 rather than raising an error.
                    currAlarmHoliday.HolidayNo = Val(rdCmdAlarmHoliday("HolNo").ToString)
                    currAlarmHoliday.HolidayTimeSet = Val(rdCmdAlarmHoliday("TSNo").ToString)
                    currAlarmHoliday.HolidayMon = Val(rdCmdAlarmHoliday("MM").ToString)
                    currAlarmHoliday.HolidayDay = Val(rdCmdAlarmHoliday("DD").ToString)

                    With [lib]
                        ' A nonzero return marks failure. ErrMsg, as filled by this call, is
                        ' appended after " #" so the row shows the device's reason.
                        If .FalcoQuickSetAlarmHolidayTimeSet(dip, 2003, Val(dt.Rows(i).Item("DOORID")), currAlarmHoliday, ErrMsg) <> 0 Then
                            data = DownResult.NewRow()
                            data("Log") = Me.GetLocalResourceObject("String54").ToString() & dt1 & " #" & ErrMsg
                            data("Status") = Me.GetLocalResourceObject("String6").ToString()
                            DownResult.Rows.Add(data)
                        Else
                            data = DownResult.NewRow()
                            data("Log") = Me.GetLocalResourceObject("String55").ToString() & dt1
                            data("Status") = Me.GetLocalResourceObject("String8").ToString()
                            DownResult.Rows.Add(data)
                        End If
                    End With
                End While

                ' The reader is closed before the connection on the normal path. The next door
                ' opens a new connection and runs the query again.
                rdCmdAlarmHoliday.Close()
                sqlConnlift.Close()
                End Using
            Else
                data = DownResult.NewRow()
                data("Log") = Me.GetLocalResourceObject("String9").ToString() & dt1 & " <<" & DateTime.Now.ToString & ">>"
                data("Status") = Me.GetLocalResourceObject("String6").ToString()
                DownResult.Rows.Add(data)
            End If
        Next

        Finally
        Marshal.ReleaseComObject([lib])
        End Try

        Session("DResult") = DownResult
    End Sub

    ''' <summary>
    ''' Same structure as DownloadAlarmHoliday, but each reachable door receives every qualifying
    ''' LiftAccess row as a LiftAccessRangeStruct with six start/end pairs. Failures carry ErrMsg
    ''' and status String6, and nothing is audited.
    ''' </summary>
    Protected Sub DownloadLiftAccess()
        Dim [lib] As TorteRix.FalcoCommandClient
        Dim data As DataRow
        Dim ErrMsg As String
        Dim ErrNo As Integer
        Dim dt As DataTable
        Dim stat As Boolean

        Dim DownResult As New DataTable("DResult")
        DownResult.Columns.Add("Log", GetType(String))
        DownResult.Columns.Add("Status", GetType(String))

        [lib] = New FalcoCommandClientClass
        Try
        ErrNo = 0
        stat = False
        ErrMsg = ""

        'ambil data DOOR yang telah didapat
        dt = Session("DController")

        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            'ambil nama CONTROLLER dan ID DOOR
            Dim dip As String = dt.Rows(i).Item("IP")
            Dim dt1 As String = dt.Rows(i).Item("TagName")
            Try
                progress = Me.GetLocalResourceObject("String90").ToString() & " : " & dt1 & "(" & dip & ")"
            Catch ex As Exception
            End Try

            'ambil data dari tiap PICG yang akan didownload
            Dim ti As TorteRix.DateTimeStruct
            ErrNo = [lib].FalcoGetDateTime(dip, 2003, Val(dt.Rows(i).Item("DOORID")), ti, ErrMsg)
            If ErrNo <> 0 Then
                stat = False
            Else
                stat = True
            End If

            If stat = True Then
                Using sqlConnlift As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                sqlConnlift.Open()
                Dim currLiftAccess As New TorteRix.LiftAccessRangeStruct()
                ' The filter compares LiftID with the text values '00' and '01', and every other
                ' row is sent to each reachable door.
                Dim sqlCmdLiftAccess As SqlCommand = New SqlCommand("select * from LiftAccess Where LiftID<>'00' AND LiftID<>'01'", sqlConnlift)
                Dim rdCmdLiftAccess As SqlDataReader = sqlCmdLiftAccess.ExecuteReader()

                While rdCmdLiftAccess.Read() = True
                    ' LiftID becomes the range number through Val, so "05" gives 5.
                    currLiftAccess.LiftAccessNo = Val(rdCmdLiftAccess("LiftID").ToString)
                    ' Start0n and End0n fill pair n of the struct, for n from 1 to 6. An empty
                    ' cell becomes 0 through Val.
                    currLiftAccess.LiftStartRange1 = Val(rdCmdLiftAccess("Start01").ToString)
                    currLiftAccess.LiftStartRange2 = Val(rdCmdLiftAccess("Start02").ToString)
                    currLiftAccess.LiftStartRange3 = Val(rdCmdLiftAccess("Start03").ToString)
                    currLiftAccess.LiftStartRange4 = Val(rdCmdLiftAccess("Start04").ToString)
                    currLiftAccess.LiftStartRange5 = Val(rdCmdLiftAccess("Start05").ToString)
                    currLiftAccess.LiftStartRange6 = Val(rdCmdLiftAccess("Start06").ToString)
                    currLiftAccess.LiftEndRange1 = Val(rdCmdLiftAccess("End01").ToString)
                    currLiftAccess.LiftEndRange2 = Val(rdCmdLiftAccess("End02").ToString)
                    currLiftAccess.LiftEndRange3 = Val(rdCmdLiftAccess("End03").ToString)
                    currLiftAccess.LiftEndRange4 = Val(rdCmdLiftAccess("End04").ToString)
                    currLiftAccess.LiftEndRange5 = Val(rdCmdLiftAccess("End05").ToString)
                    currLiftAccess.LiftEndRange6 = Val(rdCmdLiftAccess("End06").ToString)

                    With [lib]
                        ' The struct is reused across rows. All thirteen fields are assigned above
                        ' before each call, so a lift never inherits another lift's ranges.
                        If .FalcoQuickSetLiftRangeSet(dip, 2003, Val(dt.Rows(i).Item("DOORID")), currLiftAccess, ErrMsg) <> 0 Then
                            data = DownResult.NewRow()
                            ' Replace substitutes the current row's LiftID for every "1" character
                            ' in the resource text. For LiftID "07", each "1" in the message
                            ' becomes "07", including any "1" that is not a placeholder. The
                            ' reader is still on the row just sent, so the ID matches the call.
                            data("Log") = Me.GetLocalResourceObject("String56").ToString().Replace("1", rdCmdLiftAccess("LiftID").ToString) & dt1 & " #" & ErrMsg
                            data("Status") = Me.GetLocalResourceObject("String6").ToString()
                            DownResult.Rows.Add(data)
                        Else
                            data = DownResult.NewRow()
                            data("Log") = Me.GetLocalResourceObject("String57").ToString().Replace("1", rdCmdLiftAccess("LiftID").ToString) & dt1
                            data("Status") = Me.GetLocalResourceObject("String8").ToString()
                            DownResult.Rows.Add(data)
                        End If
                    End With
                End While

                rdCmdLiftAccess.Close()
                sqlConnlift.Close()
                End Using
            Else
                ' A door whose probe failed gets a single row, not one per lift.
                data = DownResult.NewRow()
                data("Log") = Me.GetLocalResourceObject("String9").ToString() & dt1 & " <<" & DateTime.Now.ToString & ">>"
                data("Status") = Me.GetLocalResourceObject("String6").ToString()
                DownResult.Rows.Add(data)
            End If
        Next

        Finally
        Marshal.ReleaseComObject([lib])
        End Try

        ' Only lift rows reach the session here, and they replace whatever an earlier method
        ' stored.
        Session("DResult") = DownResult
    End Sub

End Class
