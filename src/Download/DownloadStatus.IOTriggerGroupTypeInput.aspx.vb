' Pushes I/O settings from the database to each access controller listed in the session table
' Session("DController"), with one method each for output trigger groups, output types and input
' points. All three methods follow the same path. They probe the controller with FalcoGetDateTime,
' and only if that returns zero do they open a SQL connection from the ConnStr app setting, read
' rows, map each row into a parameter structure and send it through one shared FalcoCommandClient.
' Each outcome becomes a Log/Status row in a DataTable, which is stored as Session("DResult") once
' the controller loop finishes, and the progress member is updated before each controller.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration

Imports TorteRix

Partial Public Class DownloadStatus
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Sends every output trigger group except group 00 to each reachable controller, one send and
    ''' one log row per group per controller, so three reachable controllers and five groups give
    ''' fifteen rows. The 64 boolean columns P1 to P64 of each group are packed into eight byte-wide
    ''' masks before sending.
    ''' </summary>
    Protected Sub DownloadIOOutputTriggerGroup()
        Dim dtResult As New DataTable("DResult")
        Dim RowResult As DataRow
        ' The reader and connection are declared outside the loop so the Finally block can still
        ' reach whichever pair was opened most recently if an exception escapes part-way through a
        ' controller.
        Dim i As Integer, comm As SqlCommand, SqlConn As SqlConnection, sqlReader As SqlDataReader
        Dim FalcoCmd As FalcoCommandClient
        Dim ErrorCode As Integer = 0
        Dim ControllerReachable As Boolean = False
        Dim ReplyBuf As String = ""
        ' Because this local is named DateTime, it hides the System.DateTime type inside the
        ' method, which is why the unreachable log line spells out System.DateTime.Now in full.
        Dim DateTime As DateTimeStruct
        ' Used without New, so it is a value type whose fields are overwritten for every group
        ' row; the four ExtOutID fields are reset to zero on each row.
        Dim dcp As IOOutputParameterStruct
        dtResult.Columns.Add("Log", GetType(System.String))
        dtResult.Columns.Add("Status", GetType(System.String))
        ' One client serves every controller in the loop and is freed by Marshal.ReleaseComObject
        ' in the Finally block, which requires it to be a COM object.
        FalcoCmd = New FalcoCommandClient
        Try
        ' The session table must supply IP, TagName and DOORID columns, and its rows are processed
        ' in order; an empty table leaves DResult as an empty two-column table.
        Dim dt As DataTable = Session("DController")
        For i = 0 To dt.Rows.Count - 1
            Dim ReaderIP As String = dt.Rows(i).Item("IP")
            Dim ReaderTagName As String = dt.Rows(i).Item("TagName")
            ' Any exception while building the progress text, such as a missing String90 resource,
            ' is swallowed so it cannot stop the download.
            Try
                progress = Me.GetLocalResourceObject("String90").ToString() & " : " & dt.Rows(i).Item("TagName") & "(" & ReaderIP & ")"
            Catch ex As Exception

            End Try
            ' The date/time reply is not used. A zero error code marks the controller as
            ' reachable, and only then are settings sent.
            ErrorCode = FalcoCmd.FalcoGetDateTime(ReaderIP, 2003, Val(dt.Rows(i).Item("DOORID")), DateTime, ReplyBuf)
            ' Any nonzero code, whatever its value, is treated as unreachable.
            If ErrorCode <> 0 Then
                ControllerReachable = False
            Else
                ControllerReachable = True
            End If

            ' A fresh connection is opened for each reachable controller and the same unfiltered
            ' group query runs again, so every controller receives the identical set of groups.
            If ControllerReachable = True Then
                Dim gpMask1 As Integer, gpMask2 As Integer, gpMask3 As Integer, gpMask4 As Integer
                Dim gpMask5 As Integer, gpMask6 As Integer, gpMask7 As Integer, gpMask8 As Integer
                SqlConn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                SqlConn.Open()
                comm = New SqlCommand("select * from tblIOOutputGroup Where GroupNo<>'00'", SqlConn)
                sqlReader = comm.ExecuteReader()
                While sqlReader.Read = True
                    ' All eight masks are cleared per row so bits from the previous group cannot
                    ' carry over.
                    gpMask1 = 0
                    gpMask2 = 0
                    gpMask3 = 0
                    gpMask4 = 0
                    gpMask5 = 0
                    gpMask6 = 0
                    gpMask7 = 0
                    gpMask8 = 0
                    ' Column Pn sets bit (n-1) Mod 8 of mask ((n-1) \ 8) + 1. For example, P1, P3
                    ' and P10 true give gpMask1 = 1 Or 4 = 5 and gpMask2 = 2, while P64 alone
                    ' gives gpMask8 = 128; each mask stays within 0 to 255.
                    If sqlReader.Item("P1") = True Then gpMask1 = gpMask1 Or 1
                    If sqlReader.Item("P2") = True Then gpMask1 = gpMask1 Or 2
                    If sqlReader.Item("P3") = True Then gpMask1 = gpMask1 Or 4
                    If sqlReader.Item("P4") = True Then gpMask1 = gpMask1 Or 8
                    If sqlReader.Item("P5") = True Then gpMask1 = gpMask1 Or 16
                    If sqlReader.Item("P6") = True Then gpMask1 = gpMask1 Or 32
                    If sqlReader.Item("P7") = True Then gpMask1 = gpMask1 Or 64
                    If sqlReader.Item("P8") = True Then gpMask1 = gpMask1 Or 128
                    If sqlReader.Item("P9") = True Then gpMask2 = gpMask2 Or 1
                    If sqlReader.Item("P10") = True Then gpMask2 = gpMask2 Or 2
                    If sqlReader.Item("P11") = True Then gpMask2 = gpMask2 Or 4
                    If sqlReader.Item("P12") = True Then gpMask2 = gpMask2 Or 8
                    If sqlReader.Item("P13") = True Then gpMask2 = gpMask2 Or 16
                    If sqlReader.Item("P14") = True Then gpMask2 = gpMask2 Or 32
                    If sqlReader.Item("P15") = True Then gpMask2 = gpMask2 Or 64
                    If sqlReader.Item("P16") = True Then gpMask2 = gpMask2 Or 128
                    If sqlReader.Item("P17") = True Then gpMask3 = gpMask3 Or 1
                    If sqlReader.Item("P18") = True Then gpMask3 = gpMask3 Or 2
                    If sqlReader.Item("P19") = True Then gpMask3 = gpMask3 Or 4
                    If sqlReader.Item("P20") = True Then gpMask3 = gpMask3 Or 8
                    If sqlReader.Item("P21") = True Then gpMask3 = gpMask3 Or 16
                    If sqlReader.Item("P22") = True Then gpMask3 = gpMask3 Or 32
                    If sqlReader.Item("P23") = True Then gpMask3 = gpMask3 Or 64
                    If sqlReader.Item("P24") = True Then gpMask3 = gpMask3 Or 128
                    If sqlReader.Item("P25") = True Then gpMask4 = gpMask4 Or 1
                    If sqlReader.Item("P26") = True Then gpMask4 = gpMask4 Or 2
                    If sqlReader.Item("P27") = True Then gpMask4 = gpMask4 Or 4
                    If sqlReader.Item("P28") = True Then gpMask4 = gpMask4 Or 8
                    If sqlReader.Item("P29") = True Then gpMask4 = gpMask4 Or 16
                    If sqlReader.Item("P30") = True Then gpMask4 = gpMask4 Or 32
                    If sqlReader.Item("P31") = True Then gpMask4 = gpMask4 Or 64
                    If sqlReader.Item("P32") = True Then gpMask4 = gpMask4 Or 128
                    If sqlReader.Item("P33") = True Then gpMask5 = gpMask5 Or 1
                    If sqlReader.Item("P34") = True Then gpMask5 = gpMask5 Or 2
                    If sqlReader.Item("P35") = True Then gpMask5 = gpMask5 Or 4
                    If sqlReader.Item("P36") = True Then gpMask5 = gpMask5 Or 8
                    If sqlReader.Item("P37") = True Then gpMask5 = gpMask5 Or 16
                    If sqlReader.Item("P38") = True Then gpMask5 = gpMask5 Or 32
                    If sqlReader.Item("P39") = True Then gpMask5 = gpMask5 Or 64
                    If sqlReader.Item("P40") = True Then gpMask5 = gpMask5 Or 128
                    If sqlReader.Item("P41") = True Then gpMask6 = gpMask6 Or 1
                    If sqlReader.Item("P42") = True Then gpMask6 = gpMask6 Or 2
                    If sqlReader.Item("P43") = True Then gpMask6 = gpMask6 Or 4
                    If sqlReader.Item("P44") = True Then gpMask6 = gpMask6 Or 8
                    If sqlReader.Item("P45") = True Then gpMask6 = gpMask6 Or 16
                    If sqlReader.Item("P46") = True Then gpMask6 = gpMask6 Or 32
                    If sqlReader.Item("P47") = True Then gpMask6 = gpMask6 Or 64
                    If sqlReader.Item("P48") = True Then gpMask6 = gpMask6 Or 128
                    If sqlReader.Item("P49") = True Then gpMask7 = gpMask7 Or 1
                    If sqlReader.Item("P50") = True Then gpMask7 = gpMask7 Or 2
                    If sqlReader.Item("P51") = True Then gpMask7 = gpMask7 Or 4
                    If sqlReader.Item("P52") = True Then gpMask7 = gpMask7 Or 8
                    If sqlReader.Item("P53") = True Then gpMask7 = gpMask7 Or 16
                    If sqlReader.Item("P54") = True Then gpMask7 = gpMask7 Or 32
                    If sqlReader.Item("P55") = True Then gpMask7 = gpMask7 Or 64
                    If sqlReader.Item("P56") = True Then gpMask7 = gpMask7 Or 128
                    If sqlReader.Item("P57") = True Then gpMask8 = gpMask8 Or 1
                    If sqlReader.Item("P58") = True Then gpMask8 = gpMask8 Or 2
                    If sqlReader.Item("P59") = True Then gpMask8 = gpMask8 Or 4
                    If sqlReader.Item("P60") = True Then gpMask8 = gpMask8 Or 8
                    If sqlReader.Item("P61") = True Then gpMask8 = gpMask8 Or 16
                    If sqlReader.Item("P62") = True Then gpMask8 = gpMask8 Or 32
                    If sqlReader.Item("P63") = True Then gpMask8 = gpMask8 Or 64
                    If sqlReader.Item("P64") = True Then gpMask8 = gpMask8 Or 128

                    dcp.ExtOutID1 = 0
                    dcp.ExtOutID2 = 0
                    dcp.ExtOutID3 = 0
                    dcp.ExtOutID4 = 0
                    dcp.LocalOutMask1 = gpMask1
                    dcp.LocalOutMask2 = gpMask2
                    dcp.LocalOutMask3 = gpMask3
                    dcp.LocalOutMask4 = gpMask4
                    dcp.LocalOutMask5 = gpMask5
                    dcp.LocalOutMask6 = gpMask6
                    dcp.LocalOutMask7 = gpMask7
                    dcp.LocalOutMask8 = gpMask8
                    ' Val reads the leading digits of the group number text, so a GroupNo of '07'
                    ' becomes set 7, and text with no leading digits becomes 0.
                    dcp.OutParaSet = Val(sqlReader.Item("GroupNo").ToString)
                    With FalcoCmd
                        ' Uses the same device arguments as the reach check: the controller IP,
                        ' the fixed 2003 value and the row's DOORID. A nonzero return counts as
                        ' failure, and the loop moves on to the next group either way.
                        If .FalcoSetTriggerOutputParameter(ReaderIP, 2003, Val(dt.Rows(i).Item("DOORID")), dcp, ReplyBuf) <> 0 Then
                            RowResult = dtResult.NewRow()
                            RowResult("Log") = "Fail to download I/O Output Trigger Group " & sqlReader.Item("GroupNo").ToString & " to " & ReaderTagName
                            ' String6 is the status text for every failure row and String8 for
                            ' every success row, in all three methods.
                            RowResult("Status") = Me.GetLocalResourceObject("String6").ToString()
                            dtResult.Rows.Add(RowResult)
                        Else
                            RowResult = dtResult.NewRow()
                            RowResult("Log") = "Successfull download I/O Output Trigger Group " & sqlReader.Item("GroupNo").ToString & " to " & ReaderTagName
                            RowResult("Status") = Me.GetLocalResourceObject("String8").ToString()
                            dtResult.Rows.Add(RowResult)
                            ' Only successful sends reach the audit trail, recorded with the
                            ' client host name, the session user and the same text as the Log
                            ' column.
                            Dim AuditLogCls As New Utility
                            AuditLogCls.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\IO Trigger Group", "Download Utility", RowResult.Item("Log").ToString)
                            AuditLogCls = Nothing
                        End If
                    End With
                End While
                ' Closed here per controller; the Finally block calls Close again on the last
                ' pair, which has no further effect once they are closed.
                sqlReader.Close()
                SqlConn.Close()
            Else
                RowResult = dtResult.NewRow()
                ' An unreachable controller gets one failure row made of the String9 text, the tag
                ' name and the current server time between << and >>, and nothing is read or sent
                ' for it.
                RowResult("Log") = Me.GetLocalResourceObject("String9").ToString() & ReaderTagName & " <<" & System.DateTime.Now().ToString() & ">>"
                RowResult("Status") = Me.GetLocalResourceObject("String6").ToString()
                dtResult.Rows.Add(RowResult)
            End If
        Next
        Finally
        ' Runs on success and on exceptions; when the loop throws, the exception still propagates
        ' after cleanup, so Session("DResult") keeps its earlier value.
        If sqlReader IsNot Nothing Then sqlReader.Close()
        If SqlConn IsNot Nothing Then SqlConn.Close()
        System.Runtime.InteropServices.Marshal.ReleaseComObject(FalcoCmd)
        End Try
        ' Assigned only after the whole loop, so the session receives the finished table at once
        ' rather than row by row.
        Session("DResult") = dtResult
    End Sub

    ''' <summary>
    ''' Sends every output type except ID 00 to each reachable controller, using the same probe,
    ''' connection and logging steps as the trigger group download, with one log row per type per
    ''' controller.
    ''' </summary>
    Protected Sub DownloadIOOutputType()
        Dim dtResult As New DataTable("DResult")
        Dim RowResult As DataRow
        Dim i As Integer, comm As SqlCommand, SqlConn As SqlConnection, sqlReader As SqlDataReader
        Dim FalcoCmd As FalcoCommandClient
        Dim ErrorCode As Integer = 0
        Dim ControllerReachable As Boolean = False
        Dim ReplyBuf As String = ""
        Dim DateTime As DateTimeStruct
        ' Every field is assigned from the current row before each send, so no value from an
        ' earlier type is reused.
        Dim dcp As OutputTypeParameterStruct
        dtResult.Columns.Add("Log", GetType(System.String))
        dtResult.Columns.Add("Status", GetType(System.String))
        FalcoCmd = New FalcoCommandClient
        Try
        Dim dt As DataTable = Session("DController")
        For i = 0 To dt.Rows.Count - 1
            Dim ReaderIP As String = dt.Rows(i).Item("IP")
            Dim ReaderTagName As String = dt.Rows(i).Item("TagName")
            Try
                progress = Me.GetLocalResourceObject("String90").ToString() & " : " & dt.Rows(i).Item("TagName") & "(" & ReaderIP & ")"
            Catch ex As Exception

            End Try
            ErrorCode = FalcoCmd.FalcoGetDateTime(ReaderIP, 2003, Val(dt.Rows(i).Item("DOORID")), DateTime, ReplyBuf)
            If ErrorCode <> 0 Then
                ControllerReachable = False
            Else
                ControllerReachable = True
            End If

            If ControllerReachable = True Then
                SqlConn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                SqlConn.Open()
                comm = New SqlCommand("select * from tblIOOutputType Where OutputTypeID<>'00'", SqlConn)
                sqlReader = comm.ExecuteReader()
                While sqlReader.Read = True
                    ' Each column passes through Val on its text, so '05' becomes 5 and an empty
                    ' or non-numeric value becomes 0. OnTimer columns fill the OT fields and
                    ' OffTimer columns fill the DOT fields as hour, minute and second.
                    dcp.OutputTypeID = Val(sqlReader.Item("OutputTypeID").ToString)
                    dcp.Type = Val(sqlReader.Item("Type").ToString)
                    dcp.OTHour = Val(sqlReader.Item("OnTimerHr").ToString)
                    dcp.OTMinute = Val(sqlReader.Item("OnTimerMin").ToString)
                    dcp.OTSec = Val(sqlReader.Item("OnTimerSec").ToString)
                    dcp.DOTHour = Val(sqlReader.Item("OffTimerHr").ToString)
                    dcp.DOTMinute = Val(sqlReader.Item("OffTimerMin").ToString)
                    dcp.DOTSec = Val(sqlReader.Item("OffTimerSec").ToString)
                    With FalcoCmd
                        ' A nonzero return logs a failure for this type only; later types are
                        ' still sent, and as with trigger groups only successes are audited.
                        If .FalcoSetOutputTypeParameter(ReaderIP, 2003, Val(dt.Rows(i).Item("DOORID")), dcp, ReplyBuf) <> 0 Then
                            RowResult = dtResult.NewRow()
                            RowResult("Log") = "Fail to download I/O Output Type " & sqlReader.Item("OutputTypeID").ToString & " to " & ReaderTagName
                            RowResult("Status") = Me.GetLocalResourceObject("String6").ToString()
                            dtResult.Rows.Add(RowResult)
                        Else
                            RowResult = dtResult.NewRow()
                            RowResult("Log") = "Successfull download I/O Output Type " & sqlReader.Item("OutputTypeID").ToString & " to " & ReaderTagName
                            RowResult("Status") = Me.GetLocalResourceObject("String8").ToString()
                            dtResult.Rows.Add(RowResult)
                            Dim AuditLogCls As New Utility
                            AuditLogCls.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\IO Output Type", "Download Utility", RowResult.Item("Log").ToString)
                            AuditLogCls = Nothing
                        End If
                    End With
                End While
                sqlReader.Close()
                SqlConn.Close()
            Else
                RowResult = dtResult.NewRow()
                RowResult("Log") = Me.GetLocalResourceObject("String9").ToString() & ReaderTagName & " <<" & System.DateTime.Now().ToString() & ">>"
                RowResult("Status") = Me.GetLocalResourceObject("String6").ToString()
                dtResult.Rows.Add(RowResult)
            End If
        Next
        Finally
        If sqlReader IsNot Nothing Then sqlReader.Close()
        If SqlConn IsNot Nothing Then SqlConn.Close()
        System.Runtime.InteropServices.Marshal.ReleaseComObject(FalcoCmd)
        End Try
        Session("DResult") = dtResult
    End Sub

    ''' <summary>
    ''' Sends each controller only the input points stored under its own tag name in tblIOInput, and
    ''' reports one combined result per controller instead of one per row.
    ''' </summary>
    Protected Sub DownloadIOInputConfig()
        Dim dtResult As New DataTable("DResult")
        Dim RowResult As DataRow
        Dim i As Integer, comm As SqlCommand, SqlConn As SqlConnection, sqlReader As SqlDataReader
        Dim FalcoCmd As FalcoCommandClient
        Dim ErrorCode As Integer = 0
        Dim ControllerReachable As Boolean = False
        Dim ReplyBuf As String = ""
        Dim DateTime As DateTimeStruct
        Dim dcp As IOInputParameterStruct
        dtResult.Columns.Add("Log", GetType(System.String))
        dtResult.Columns.Add("Status", GetType(System.String))
        FalcoCmd = New FalcoCommandClient
        Try
        Dim dt As DataTable = Session("DController")
        For i = 0 To dt.Rows.Count - 1
            Dim ReaderIP As String = dt.Rows(i).Item("IP")
            Dim ReaderTagName As String = dt.Rows(i).Item("TagName")
            Try
                progress = Me.GetLocalResourceObject("String90").ToString() & " : " & dt.Rows(i).Item("TagName") & "(" & ReaderIP & ")"
            Catch ex As Exception

            End Try
            ErrorCode = FalcoCmd.FalcoGetDateTime(ReaderIP, 2003, Val(dt.Rows(i).Item("DOORID")), DateTime, ReplyBuf)
            If ErrorCode <> 0 Then
                ControllerReachable = False
            Else
                ControllerReachable = True
            End If

            If ControllerReachable = True Then
                SqlConn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                SqlConn.Open()
                comm = New SqlCommand("select * from tblIOInput Where TagName=@TagName", SqlConn)
                ' The tag name is bound as a parameter, so the query returns only rows whose
                ' TagName equals this controller's tag.
                comm.Parameters.AddWithValue("@TagName", ReaderTagName)
                sqlReader = comm.ExecuteReader()
                ' Declared inside the reachable branch, so it starts False for each controller; it
                ' only ever moves to True, and remaining rows are still sent after a failure.
                Dim bSetFailed As Boolean = False
                While sqlReader.Read = True
                    ' InputPoint is stored one-based and sent zero-based, so InputPoint 1 becomes
                    ' InputID 0 and InputPoint 8 becomes 7.
                    dcp.InputID = Val(sqlReader.Item("InputPoint").ToString) - 1
                    dcp.InputType = Val(sqlReader.Item("InputType").ToString)
                    dcp.OutPareGroup = Val(sqlReader.Item("OutputTriggerGroup").ToString)
                    ' Parameter is always sent as 0 and never read from the table, while the other
                    ' fields are reassigned from each row.
                    dcp.Parameter = 0
                    dcp.TimeZone = Val(sqlReader.Item("TZNo").ToString)
                    With FalcoCmd
                        If .FalcoSetIOInputParameter(ReaderIP, 2003, Val(dt.Rows(i).Item("DOORID")), dcp, ReplyBuf) <> 0 Then
                            bSetFailed = True
                        End If
                    End With
                End While
                ' Written once per reachable controller after the loop: a failure if any input send
                ' was refused. A controller with no matching tblIOInput rows counts as a success.
                RowResult = dtResult.NewRow()
                If bSetFailed Then
                    RowResult("Log") = "Fail to download I/O Input Parameter to " & ReaderTagName
                    RowResult("Status") = Me.GetLocalResourceObject("String6").ToString()
                Else
                    RowResult("Log") = "Successfull download I/O Input Parameter to " & ReaderTagName
                    RowResult("Status") = Me.GetLocalResourceObject("String8").ToString()
                End If
                dtResult.Rows.Add(RowResult)
                ' Unlike the other two methods, this writes the audit entry for failures as well
                ' as successes, once per reachable controller.
                Dim AuditLogCls As New Utility
                AuditLogCls.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\IO Input Parameter", "Download Utility", RowResult.Item("Log").ToString)
                AuditLogCls = Nothing
                sqlReader.Close()
                SqlConn.Close()
            Else
                RowResult = dtResult.NewRow()
                RowResult("Log") = Me.GetLocalResourceObject("String9").ToString() & ReaderTagName & " <<" & System.DateTime.Now().ToString() & ">>"
                RowResult("Status") = Me.GetLocalResourceObject("String6").ToString()
                dtResult.Rows.Add(RowResult)
            End If
        Next
        Finally
        ' Same cleanup as the other methods: it closes only the last reader and connection opened
        ' and releases the shared client before the session result is stored.
        If sqlReader IsNot Nothing Then sqlReader.Close()
        If SqlConn IsNot Nothing Then SqlConn.Close()
        System.Runtime.InteropServices.Marshal.ReleaseComObject(FalcoCmd)
        End Try
        Session("DResult") = dtResult
    End Sub
End Class
