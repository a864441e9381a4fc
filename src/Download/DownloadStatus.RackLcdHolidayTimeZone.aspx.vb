' Pushes rack access, LCD message, holiday and time zone settings from the SQL database to each
' controller listed in the session's "DController" table. Each routine builds a Log/Status result
' table, walks the controllers, and probes each one with FalcoGetDateTime. It sends data only when
' that probe returns 0; otherwise it records a not-reachable row stamped with the current time.
' The shared progress field is rewritten before each controller is contacted. The COM command
' client is released in a Finally block, and the result table is stored in Session("DResult") once
' the loop completes.
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports NetFalcoLibrary.NetFalco.TNetFalcoLib
Imports TorteRix

#Region "Download Status"
Partial Public Class DownloadStatus
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared, so one value is seen by every instance of the page and every request; each download
    ''' routine overwrites it with the controller currently being contacted.
    ''' </summary>
    Private Shared progress As String


#Region "Download Rack Access"
    ''' <summary>
    ''' Sends every RackAccess row to each reachable controller through a new NetFalco object per
    ''' row, adding one Log/Status row per database row per controller.
    ''' </summary>
    Protected Sub DownloadRackAccess()
        Dim DResult As New Data.DataTable("DResult")
        DResult.Columns.Add("Log", GetType(String))
        DResult.Columns.Add("Status", GetType(String))
        Dim NFL As New TorteRix.FalcoCommandClient
        Try
        Dim ResultCode As Integer = 0
        Dim result As Boolean = False
        Dim ErrMsg As String = ""
        Dim drNew As Data.DataRow
        Dim dtController As Data.DataTable
        ' The session table must hold IP, TagName and DOORID columns; if the session entry is
        ' missing, reading Rows throws, Finally still releases the client, and Session("DResult")
        ' keeps its earlier value.
        dtController = Session("DController")
        For x As Integer = 0 To dtController.Rows.Count - 1
            Dim IP As String = dtController.Rows(x)("IP")
            Dim TagName As String = dtController.Rows(x)("TagName")
            Dim TDateTime As TorteRix.DateTimeStruct
            Try
                ' Resource lookup failures are swallowed so that a missing progress string never
                ' stops the download.
                progress = Me.GetLocalResourceObject("String90").ToString & " : " & TagName & "(" & IP & ")"
            Catch ex As Exception

            End Try
            ' Check for data link
            ResultCode = NFL.FalcoGetDateTime(IP, 2003, Val(dtController.Rows(x)("DOORID")), TDateTime, ErrMsg)
            ' TDateTime is not read afterwards; the call only tests whether the controller
            ' answers, with 0 meaning it does.
            If ResultCode <> 0 Then
                result = False
            Else
                result = True
            End If
            If result = True Then
                ' A new connection is opened per reachable controller, so the RackAccess table is
                ' re-read once for each one.
                Using ConnToDB As New Data.SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                ConnToDB.Open()
                ' One structure is reused for all rows; every field is overwritten on each Read,
                ' so no values carry over between rows.
                Dim TRackAccess As New NetFalcoLibrary.NetFalco.nRackAccessParameter
                Dim cmd As New SqlCommand("select * from RackAccess ", ConnToDB)
                Dim dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    ' Val parses the leading number of the text and yields 0 for empty or
                    ' non-numeric text, e.g. "12abc" gives 12 and a DBNull column (ToString "")
                    ' gives 0.
                    TRackAccess.RackAccessNo = Val(dr("LiftID").ToString)
                    TRackAccess.StartRackInterval1 = Val(dr("Start01").ToString)
                    TRackAccess.StartRackInterval2 = Val(dr("Start02").ToString)
                    TRackAccess.StartRackInterval3 = Val(dr("Start03").ToString)
                    TRackAccess.StartRackInterval4 = Val(dr("Start04").ToString)
                    TRackAccess.StartRackInterval5 = Val(dr("Start05").ToString)
                    TRackAccess.StartRackInterval6 = Val(dr("Start06").ToString)
                    TRackAccess.EndRackInterval1 = Val(dr("End01").ToString)
                    TRackAccess.EndRackInterval2 = Val(dr("End02").ToString)
                    TRackAccess.EndRackInterval3 = Val(dr("End03").ToString)
                    TRackAccess.EndRackInterval4 = Val(dr("End04").ToString)
                    TRackAccess.EndRackInterval5 = Val(dr("End05").ToString)
                    TRackAccess.EndRackInterval6 = Val(dr("End06").ToString)
                    ' Rack parameters go through a short-lived NetFalco instance, not the NFL
                    ' client; it is disposed right after the single call.
                    Dim CD As New NetFalcoLibrary.NetFalco
                    ResultCode = CD.JSetRackParameter(IP, Val(dtController.Rows(x)("DOORID")), TRackAccess, ErrMsg)
                    CD.Dispose()
                    CD = Nothing
                    If ResultCode = 0 Then
                        drNew = DResult.NewRow
                        ' Replace swaps every "1" character in the resource text, not a marked
                        ' placeholder; with LiftID 4, each "1" in the text becomes "4". ErrMsg
                        ' from the call is appended on this branch.
                        drNew("Log") = Me.GetLocalResourceObject("String56").ToString.Replace("1", dr("LiftID").ToString) & TagName & " #" & ErrMsg
                        drNew("Status") = Me.GetLocalResourceObject("String6").ToString
                        DResult.Rows.Add(drNew)
                    Else
                        drNew = DResult.NewRow
                        drNew("Log") = Me.GetLocalResourceObject("String57").ToString.Replace("1", dr("LiftID").ToString) & TagName
                        drNew("Status") = Me.GetLocalResourceObject("String8").ToString
                        DResult.Rows.Add(drNew)
                    End If
                Loop
                ' Closed explicitly inside the Using block; End Using would also dispose the
                ' connection if an exception left these lines unreached.
                dr.Close()
                ConnToDB.Close()
                End Using
            Else
                drNew = DResult.NewRow
                ' Unreachable controllers get the resource text, the tag name and the current
                ' local time between << and >>; no send is attempted for them.
                drNew("Log") = Me.GetLocalResourceObject("String9").ToString & TagName & " <<" & DateTime.Now.ToString & ">>"
                drNew("Status") = Me.GetLocalResourceObject("String6").ToString
                DResult.Rows.Add(drNew)
            End If
        Next
        Finally
        ' Runs whether or not the loop throws, so the COM client is released on every exit; NFL
        ' must not be used after this line.
        Runtime.InteropServices.Marshal.ReleaseComObject(NFL)
        End Try
        ' Reached only when the Try block finishes without an exception, because an exception
        ' propagates past this assignment.
        Session("DResult") = DResult
    End Sub
#End Region

#Region "Download LCD"
    ''' <summary>
    ''' Reads the three LCD messages once, then sends the same three to every reachable controller
    ''' and audits each send attempt.
    ''' </summary>
    Protected Sub DownloadLCD()
        Dim DResult As New Data.DataTable("DResult")
        DResult.Columns.Add("Log", GetType(String))
        DResult.Columns.Add("Status", GetType(String))
        Dim NFL As New TorteRix.FalcoCommandClient
        Try
        Dim ResultCode As Integer = 0
        Dim result As Boolean = False
        Dim ErrMsg As String = ""
        Dim drNew As Data.DataRow

        Dim dtController As Data.DataTable
        dtController = Session("DController")
        Dim msg1, msg2, msg3 As String
        ' This connection is opened and closed before any controller is contacted, so it is not
        ' held during the device calls.
        Dim ConnToDB As New Data.SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ConnToDB.Open()
        Dim TLiftAccessRange As New TorteRix.LiftAccessRangeStruct
        Dim cmd As New SqlCommand("Select * from tblLCDMessage", ConnToDB)
        Dim dr As SqlDataReader = cmd.ExecuteReader

        ' Only the first row of tblLCDMessage is used; if the table is empty, msg1 to msg3 stay
        ' Nothing and are passed to the controller as such.
        If dr.Read Then
            msg1 = dr("Message1").ToString
            msg2 = dr("Message2").ToString
            msg3 = dr("Message3").ToString
        End If
        dr.Close()
        ConnToDB.Close()


        For x As Integer = 0 To dtController.Rows.Count - 1
            Dim IP As String = dtController.Rows(x)("IP")
            Dim TagName As String = dtController.Rows(x)("TagName")
            Dim TDateTime As TorteRix.DateTimeStruct
            Try
                progress = Me.GetLocalResourceObject("String90").ToString & " : " & TagName & "(" & IP & ")"
            Catch ex As Exception

            End Try
            ' Check for data link
            ResultCode = NFL.FalcoGetDateTime(IP, 2003, Val(dtController.Rows(x)("DOORID")), TDateTime, ErrMsg)
            If ResultCode <> 0 Then
                result = False
            Else
                result = True
            End If
            If result = True Then
                ' Download Liftcar Message
                If NFL.FalcoSetLCDMessage(IP, 2003, Val(dtController.Rows(x)("DOORID")), msg1, msg2, msg3, ErrMsg) = 0 Then
                    ' A return of 0 from FalcoSetLCDMessage leads here and is logged with the
                    ' String59 text and String8 status.
                    drNew = DResult.NewRow
                    drNew("Log") = Me.GetLocalResourceObject("String59").ToString & TagName
                    drNew("Status") = Me.GetLocalResourceObject("String8").ToString
                    DResult.Rows.Add(drNew)

                    Dim U As New Utility
                    ' Both outcomes are written to the audit trail; Session("Username") must be
                    ' set, or ToString throws and the loop stops.
                    U.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\LCD Message", "Download Utility", drNew("Log").ToString)
                    U = Nothing

                Else
                    drNew = DResult.NewRow
                    drNew("Log") = Me.GetLocalResourceObject("String58").ToString & TagName
                    drNew("Status") = Me.GetLocalResourceObject("String6").ToString
                    DResult.Rows.Add(drNew)

                    Dim U As New Utility
                    U.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\LCD Message", "Download Utility", drNew("Log").ToString)
                    U = Nothing

                End If
            Else
                drNew = DResult.NewRow
                ' Unreachable controllers are logged but not audited, unlike the send results
                ' above.
                drNew("Log") = Me.GetLocalResourceObject("String9").ToString & TagName & " <<" & DateTime.Now.ToString & ">>"
                drNew("Status") = Me.GetLocalResourceObject("String6").ToString
                DResult.Rows.Add(drNew)
            End If
        Next
        Finally
        Runtime.InteropServices.Marshal.ReleaseComObject(NFL)
        End Try

        Session("DResult") = DResult

    End Sub
#End Region

#Region "DownloadHoliday"
    ''' <summary>
    ''' Clears each reachable controller's holiday time sets, then sends every Holiday row one by
    ''' one, logging and auditing each outcome.
    ''' </summary>
    Protected Sub DownloadHoliday()
        Dim DResult As New Data.DataTable("DResult")
        DResult.Columns.Add("Log", GetType(String))
        DResult.Columns.Add("Status", GetType(String))
        Dim NFL As New TorteRix.FalcoCommandClient
        Try
        Dim ResultCode As Integer = 0
        Dim result As Boolean = False
        Dim ErrMsg As String = ""
        Dim drNew As Data.DataRow

        Dim dtController As Data.DataTable
        dtController = Session("DController")
        For x As Integer = 0 To dtController.Rows.Count - 1
            Dim IP As String = dtController.Rows(x)("IP")
            Dim TagName As String = dtController.Rows(x)("TagName")
            Dim TDateTime As TorteRix.DateTimeStruct
            Try
                progress = Me.GetLocalResourceObject("String90").ToString & " : " & TagName & "(" & IP & ")"
            Catch ex As Exception

            End Try
            ' Check for data link
            ResultCode = NFL.FalcoGetDateTime(IP, 2003, Val(dtController.Rows(x)("DOORID")), TDateTime, ErrMsg)
            If ResultCode <> 0 Then
                result = False
            Else
                result = True
            End If
            If result = True Then
                ' The clear runs before any holiday is sent, so the controller ends up with only
                ' the rows read below; its return code is not checked.
                NFL.FalcoClearHolidayTimeSet(IP, 2003, Val(dtController.Rows(x)("DOORID")), ErrMsg)
                Using ConnToDB As New Data.SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                ConnToDB.Open()
                Dim THolidayTimeset As New TorteRix.HolidayTimesetStruct
                Dim cmd As New SqlCommand("select * from Holiday", ConnToDB)
                Dim dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    ' HolNo, MM, DD and TSNo are parsed with Val, so an empty or non-numeric cell
                    ' is sent as 0.
                    THolidayTimeset.HolidayNo = Val(dr("HolNo").ToString)
                    THolidayTimeset.HolidayMon = Val(dr("MM").ToString)
                    THolidayTimeset.HolidayDay = Val(dr("DD").ToString)
                    THolidayTimeset.HolidayTimeSet = Val(dr("TSNo").ToString)
                    With NFL
                        ' A nonzero return marks a failed send and is logged with the String544
                        ' text; 0 falls through to the String555 branch.
                        If .FalcoQuickSetHolidayTimeset(IP, 2003, Val(dtController.Rows(x)("DOORID")), THolidayTimeset, ErrMsg) <> 0 Then
                            drNew = DResult.NewRow
                            ' Every "1" in the resource text is replaced by the holiday's Desc
                            ' value, then the tag name is appended.
                            drNew("Log") = Me.GetLocalResourceObject("String544").ToString.Replace("1", dr("Desc").ToString) & TagName
                            drNew("Status") = Me.GetLocalResourceObject("String6").ToString
                            DResult.Rows.Add(drNew)

                            Dim U As New Utility
                            U.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Holiday", "Download Utility", drNew("Log").ToString)
                            U = Nothing

                        Else
                            drNew = DResult.NewRow
                            ' Success rows get String8 status, matching the status the LCD and
                            ' time zone routines use for a zero return.
                            drNew("Log") = Me.GetLocalResourceObject("String555").ToString.Replace("1", dr("Desc").ToString) & TagName
                            drNew("Status") = Me.GetLocalResourceObject("String8").ToString
                            DResult.Rows.Add(drNew)

                            Dim U As New Utility
                            U.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Holiday", "Download Utility", drNew("Log").ToString)
                            U = Nothing

                        End If
                    End With
                Loop
                dr.Close()
                ConnToDB.Close()
                End Using
            Else
                drNew = DResult.NewRow
                drNew("Log") = Me.GetLocalResourceObject("String9").ToString & TagName & " <<" & DateTime.Now.ToString & ">>"
                drNew("Status") = Me.GetLocalResourceObject("String6").ToString
                DResult.Rows.Add(drNew)
            End If
        Next
        Finally
        Runtime.InteropServices.Marshal.ReleaseComObject(NFL)
        End Try
        Session("DResult") = DResult
    End Sub
#End Region

#Region "Download Time Zone"
    ''' <summary>
    ''' Sends every TimeZone row except those numbered '00' and '01' to each reachable controller,
    ''' logging each result and auditing only successful sends.
    ''' </summary>
    Protected Sub DownloadTimeZone()
        Dim DResult As New Data.DataTable("DResult")
        DResult.Columns.Add("Log", GetType(String))
        DResult.Columns.Add("Status", GetType(String))
        Dim NFL As New TorteRix.FalcoCommandClient
        Try
        Dim ResultCode As Integer = 0
        Dim result As Boolean = False
        Dim ErrMsg As String = ""
        Dim drNew As Data.DataRow

        Dim dtController As Data.DataTable
        dtController = Session("DController")
        For x As Integer = 0 To dtController.Rows.Count - 1
            Dim IP As String = dtController.Rows(x)("IP")
            Dim TagName As String = dtController.Rows(x)("TagName")
            Dim TDateTime As TorteRix.DateTimeStruct
            Try
                progress = Me.GetLocalResourceObject("String90").ToString & " : " & TagName & "(" & IP & ")"
            Catch ex As Exception

            End Try
            ' Check for data link
            ResultCode = NFL.FalcoGetDateTime(IP, 2003, Val(dtController.Rows(x)("DOORID")), TDateTime, ErrMsg)
            If ResultCode <> 0 Then
                result = False
            Else
                result = True
            End If
            If result = True Then
                Using ConnToDB As New Data.SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                ConnToDB.Open()
                ' The fields are set through o, a late-bound Object reference, and o is what gets
                ' sent; TTimeZone itself is not read after this.
                Dim TTimeZone As New TorteRix.TimezoneStruct
                Dim o As Object = TTimeZone
                ' Rows with TZNo '00' or '01' are never sent by this routine; the filter compares
                ' TZNo with those two text values.
                Dim cmd As New SqlCommand("select * from TimeZone Where TZNo<>'00' AND TZNo<>'01'", ConnToDB)
                Dim dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    With o
                        ' Set by late binding on each Read, so a misspelled member name fails only
                        ' at run time, not at compile time.
                        .TimeZoneNo = Val(dr("TZNo").ToString)
                        .MonTimeSet = Val(dr("MON").ToString)
                        .TueTimeSet = Val(dr("TUE").ToString)
                        .WedTimeSet = Val(dr("WED").ToString)
                        .ThuTimeSet = Val(dr("THU").ToString)
                        .FriTimeSet = Val(dr("FRI").ToString)
                        .SatTimeSet = Val(dr("SAT").ToString)
                        .SunTimeSet = Val(dr("SUN").ToString)
                        ' Reserved1 is filled from the TimeZone_01 column, parsed with Val like
                        ' the weekday time sets.
                        .Reserved1 = Val(dr("TimeZone_01").ToString)
                    End With
                    With NFL
                        ' A nonzero return marks a failed send; failures here are logged but,
                        ' unlike in DownloadHoliday, not written to the audit trail.
                        If .FalcoQuickSetTimezone(IP, 2003, Val(dtController.Rows(x)("DOORID")), o, ErrMsg) <> 0 Then
                            drNew = DResult.NewRow
                            ' Every "1" in the resource text is replaced by the TZNo text, e.g.
                            ' "05", before the tag name is appended.
                            drNew("Log") = Me.GetLocalResourceObject("String60").ToString.Replace("1", dr("TZNo").ToString) & TagName
                            drNew("Status") = Me.GetLocalResourceObject("String6").ToString
                            DResult.Rows.Add(drNew)
                        Else
                            drNew = DResult.NewRow
                            drNew("Log") = Me.GetLocalResourceObject("String61").ToString.Replace("1", dr("TZNo").ToString) & TagName
                            drNew("Status") = Me.GetLocalResourceObject("String8").ToString
                            DResult.Rows.Add(drNew)

                            Dim U As New Utility
                            ' Only successful time zone sends reach the audit trail, each with the
                            ' same Log text shown to the user.
                            U.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Time Zone", "Download Utility", drNew("Log").ToString)
                            U = Nothing

                        End If
                    End With
                Loop
                dr.Close()
                ConnToDB.Close()
                End Using
            Else
                drNew = DResult.NewRow
                drNew("Log") = Me.GetLocalResourceObject("String9").ToString & TagName & " <<" & DateTime.Now.ToString & ">>"
                drNew("Status") = Me.GetLocalResourceObject("String6").ToString
                DResult.Rows.Add(drNew)
            End If
        Next
        Finally
        ' Releases the COM client on every exit path, as in the other routines; it is created anew
        ' at the start of each call.
        Runtime.InteropServices.Marshal.ReleaseComObject(NFL)
        End Try
        ' The page reads the outcome of the last download from Session("DResult"), which each
        ' routine replaces with its own table.
        Session("DResult") = DResult
    End Sub
#End Region
End Class
#End Region
