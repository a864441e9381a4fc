' Reads the time zones, time sets or LCD text currently held by each controller listed in
' Session("DController"), and turns what comes back into a two-column Log/Status table. Each of
' the three Upload routines follows the same pattern. It first probes a controller with
' FalcoGetDateTime and treats a zero return as reachable. It then either queries the device once
' per number found in a database table, or fetches the LCD message once. The finished table
' replaces Session("DResult") only after every controller has been handled, for the page that
' ASPxButton3 redirects to. Before each controller, a progress string is written, and the
' progress-bar callback copies it into its label.
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Configuration
Imports DevExpress.Web.ASPxEditors
Imports TorteRix

Partial Public Class UploadStatus
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Builds the time zone log: for each reachable controller, every TZNo row in the TimeZone
    ''' table is requested from the device, and a heading plus seven day rows are logged on success,
    ''' or one failure row.
    ''' </summary>
    Protected Sub UploadTimeZone()



        ' A new table is built on every call, so earlier results are discarded rather than
        ' appended to.
        Dim DResult As New DataTable("DResult")
        Dim DRowDResult As DataRow
        DResult.Columns.Add("Log", GetType(String))
        DResult.Columns.Add("Status", GetType(String))
        ' One client serves every controller in the loop; the Finally block hands it to
        ' Marshal.ReleaseComObject.
        Dim FalcoClient As New FalcoCommandClient
        Dim RVal As Integer = 0
        Dim IsConnected As Boolean = False
        Dim Msg As String = ""
        Dim DTController As DataTable
        ' Session("DController") must already hold a table with IP, TagName and DOORID columns; if
        ' it is Nothing, the loop throws and Session("DResult") keeps its old value.
        DTController = Session("DController")
        Try
        ' With no controller rows the loop is skipped and an empty DResult is stored.
        For i As Integer = 0 To DTController.Rows.Count - 1
            Dim IP As String
            Dim TagName As String
            Dim DT1 As DateTimeStruct
            ' With Option Strict off these assignments convert implicitly, so a DBNull IP or
            ' TagName raises InvalidCastException here.
            IP = DTController.Rows(i)("IP")
            TagName = DTController.Rows(i)("TagName")
            Try
                ' Failures while building the progress text, such as a missing resource making
                ' ToString throw on Nothing, are swallowed so the upload itself goes on.
                progress = GetLocalResourceObject("String90").ToString & " : " & DTController.Rows(i)("TagName") & "(" & IP & ")"
            Catch ex As Exception
            End Try
            ' Only the return code is used, as a reachability test; the date in DT1 is never read.
            ' Val turns DOORID into a number, e.g. "3" gives 3 and a non-numeric value gives 0.
            RVal = FalcoClient.FalcoGetDateTime(IP, 2003, Val(DTController.Rows(i)("DOORID")), DT1, Msg)
            If RVal <> 0 Then
                IsConnected = False
            Else
                IsConnected = True
            End If
            If IsConnected Then
                ' A separate connection is opened for each reachable controller, and the TimeZone
                ' table is read again each time, so every controller is asked for the same zone
                ' numbers.
                Using conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                conn.Open()
                ' The structure is boxed once per controller, and the same box is passed for every
                ' TZNo row in the loop below.
                Dim TZ As TorteRix.TimezoneStruct = Nothing
                ' Assigning the structure to Object boxes it. The member reads on Boxed below are
                ' late-bound, so a misspelt field compiles and fails only when that branch runs.
                Dim Boxed As Object = TZ
                ' Of the selected columns, only TZNo is read.
                Dim cmd As New SqlCommand("select * from TimeZone ", conn)
                Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    With FalcoClient
                        ' A nonzero return is a failure for this zone only; the loop continues
                        ' with the next TZNo.
                        If .FalcoQuickGetTimeZone(IP, 2003, Val(DTController.Rows(i)("DOORID")), Val(dr("TZNo").ToString), Boxed, Msg) <> 0 Then
                            DRowDResult = DResult.NewRow
                            ' Replace swaps every "1" character in the resource text for the zone
                            ' number, e.g. TZNo 5 turns each "1" into "5".
                            DRowDResult("Log") = Me.GetLocalResourceObject("String44").ToString.Replace("1", dr("TZNo").ToString) & TagName
                            DRowDResult("Status") = Me.GetLocalResourceObject("String49").ToString
                            DResult.Rows.Add(DRowDResult)
                        Else
                            DRowDResult = DResult.NewRow
                            ' For zone 1 the seven day fields are set to 1 before logging, so its
                            ' rows always show 01 whatever the device returned.
                            If Val(dr("TZNo").ToString) = 1 Then
                                Boxed.MonTimeSet = 1
                                Boxed.TueTimeSet = 1
                                Boxed.WedTimeSet = 1
                                Boxed.ThuTimeSet = 1
                                Boxed.FriTimeSet = 1
                                Boxed.SatTimeSet = 1
                                Boxed.SunTimeSet = 1
                            End If
                            DRowDResult("Log") = Me.GetLocalResourceObject("String55").ToString & dr("TZNo").ToString & "  : " & TagName
                            DRowDResult("Status") = Me.GetLocalResourceObject("String50").ToString
                            DResult.Rows.Add(DRowDResult)

                            DRowDResult = DResult.NewRow
                            ' Format with "00" pads to at least two digits: 7 gives "07", 12 stays
                            ' "12" and 123 stays "123".
                            DRowDResult("Log") = Me.GetLocalResourceObject("String78").ToString & Format(Val(Boxed.MonTimeSet), "00")
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)
                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String79").ToString & Format(Val(Boxed.TueTimeSet), "00")
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)
                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String80").ToString & Format(Val(Boxed.WedTimeSet), "00")
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)
                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String81").ToString & Format(Val(Boxed.ThuTimeSet), "00")
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)
                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String82").ToString & Format(Val(Boxed.FriTimeSet), "00")
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)
                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String83").ToString & Format(Val(Boxed.SatTimeSet), "00")
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)
                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String84").ToString & Format(Val(Boxed.SunTimeSet), "00")
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)

                        End If
                    End With
                End While

                dr.Close()
                End Using
                conn.Close()
                End Using
            Else
                ' An unreachable controller gets a single row stamped with the server's current
                ' time in the server's culture format.
                DRowDResult = DResult.NewRow
                DRowDResult("Log") = Me.GetLocalResourceObject("String99").ToString & TagName & " <<" & DateTime.Now.ToString & ">>"
                DRowDResult("Status") = Me.GetLocalResourceObject("String49").ToString
                DResult.Rows.Add(DRowDResult)
            End If

        Next i
        Finally
        ' Runs even when a controller row or the database throws, so the client is released on
        ' every path.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(FalcoClient)
        End Try
        ' Only reached when the whole loop completes, so a mid-loop exception leaves no partial
        ' result in session.
        Session("DResult") = DResult
    End Sub

    ''' <summary>
    ''' Builds the time set log in the same way as UploadTimeZone, but per TSNo from the TimeSet
    ''' table. Each success logs a heading plus three numbered intervals, each with a start row and
    ''' an end row.
    ''' </summary>
    Protected Sub UploadTimeSet()

        Dim DResult As New DataTable("DResult")
        Dim DRowDResult As DataRow
        DResult.Columns.Add("Log", GetType(String))
        DResult.Columns.Add("Status", GetType(String))
        Dim FalcoClient As New FalcoCommandClient
        Dim RVal As Integer = 0
        Dim IsConnected As Boolean = False
        Dim Msg As String = ""
        Dim DTController As DataTable
        DTController = Session("DController")
        Try
        For i As Integer = 0 To DTController.Rows.Count - 1
            Dim IP As String
            Dim TagName As String
            Dim DT1 As DateTimeStruct
            IP = DTController.Rows(i)("IP")
            TagName = DTController.Rows(i)("TagName")
            Try
                progress = GetLocalResourceObject("String90").ToString & " : " & DTController.Rows(i)("TagName") & "(" & IP & ")"
            Catch ex As Exception
            End Try
            RVal = FalcoClient.FalcoGetDateTime(IP, 2003, Val(DTController.Rows(i)("DOORID")), DT1, Msg)
            If RVal <> 0 Then
                IsConnected = False
            Else
                IsConnected = True
            End If
            If IsConnected Then
                Using conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                conn.Open()
                Dim TS As TorteRix.TimesetStruct = Nothing
                ' Boxed as in UploadTimeZone; the StartTime and EndTime members read below are
                ' late-bound too, so a wrong name fails only at run time.
                Dim Boxed As Object = TS
                Dim cmd As New SqlCommand("select * from TimeSet", conn)
                Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    With FalcoClient
                        ' As with time zones, a failed number adds one row and the loop moves on
                        ' to the next TSNo.
                        If .FalcoQuickGetTimeset(IP, 2003, Val(DTController.Rows(i)("DOORID")), Val(dr("TSNo").ToString), Boxed, Msg) <> 0 Then
                            DRowDResult = DResult.NewRow
                            ' Every "1" in the resource text becomes the TSNo, e.g. TSNo 3 turns
                            ' each "1" into "3".
                            DRowDResult("Log") = Me.GetLocalResourceObject("String45").ToString.Replace("1", dr("TSNo").ToString) & TagName
                            DRowDResult("Status") = Me.GetLocalResourceObject("String49").ToString
                            DResult.Rows.Add(DRowDResult)
                        Else
                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String85").ToString & dr("TSNo").ToString & "  : " & TagName
                            DRowDResult("Status") = Me.GetLocalResourceObject("String50").ToString
                            DResult.Rows.Add(DRowDResult)

                            DRowDResult = DResult.NewRow
                            ' The " 1 ", " 2 " and " 3 " suffixes label the three intervals whose
                            ' start and end rows follow.
                            DRowDResult("Log") = Me.GetLocalResourceObject("String76").ToString & " 1 "
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)

                            DRowDResult = DResult.NewRow
                            ' Hour and minute are padded separately, e.g. 8 and 5 give "08:05".
                            ' Unlike zone 1 in UploadTimeZone, no values are overridden.
                            DRowDResult("Log") = Me.GetLocalResourceObject("String46").ToString & Format(Val(Boxed.StartTimeHour1), "00") & ":" & Format(Val(Boxed.StartTimeMin1), "00")
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)

                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String47").ToString & Format(Val(Boxed.EndTimeHour1), "00") & ":" & Format(Val(Boxed.EndTimeMin1), "00")
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)

                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String76").ToString & " 2 "
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)

                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String46").ToString & Format(Val(Boxed.StartTimeHour2), "00") & ":" & Format(Val(Boxed.StartTimeMin2), "00")
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)

                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String47").ToString & Format(Val(Boxed.EndTimeHour2), "00") & ":" & Format(Val(Boxed.EndTimeMin2), "00")
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)

                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String76").ToString & " 3 "
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)

                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String46").ToString & Format(Val(Boxed.StartTimeHour3), "00") & ":" & Format(Val(Boxed.StartTimeMin3), "00")
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)

                            DRowDResult = DResult.NewRow
                            DRowDResult("Log") = Me.GetLocalResourceObject("String47").ToString & Format(Val(Boxed.EndTimeHour3), "00") & ":" & Format(Val(Boxed.EndTimeMin3), "00")
                            DRowDResult("Status") = ""
                            DResult.Rows.Add(DRowDResult)


                        End If
                    End With
                End While
                dr.Close()
                End Using
                conn.Close()
                End Using
            Else
                DRowDResult = DResult.NewRow
                DRowDResult("Log") = Me.GetLocalResourceObject("String99").ToString & TagName & " <<" & DateTime.Now.ToString & ">>"
                DRowDResult("Status") = Me.GetLocalResourceObject("String49").ToString
                DResult.Rows.Add(DRowDResult)
            End If
        Next i
        Finally
        System.Runtime.InteropServices.Marshal.ReleaseComObject(FalcoClient)
        End Try
        Session("DResult") = DResult
    End Sub

    ''' <summary>
    ''' Builds the LCD log: one FalcoGetLCDMessage call per reachable controller, with no database
    ''' access, logging a heading and three "Line n" rows.
    ''' </summary>
    Protected Sub UploadLCD()

        Dim DResult As New DataTable("DResult")
        Dim DRowDResult As DataRow
        DResult.Columns.Add("Log", GetType(String))
        DResult.Columns.Add("Status", GetType(String))
        Dim FalcoClient As New FalcoCommandClient
        Dim RVal As Integer = 0
        Dim IsConnected As Boolean = False
        Dim Msg As String = ""
        Dim DTController As DataTable
        DTController = Session("DController")
        Try
        For i As Integer = 0 To DTController.Rows.Count - 1
            Dim IP As String
            Dim TagName As String
            Dim DT1 As DateTimeStruct
            IP = DTController.Rows(i)("IP")
            TagName = DTController.Rows(i)("TagName")
            ' A local declared in a loop body without an initializer keeps its value from the
            ' previous pass in VB, so the lines are cleared further down for each controller.
            Dim LCDMsg As LCDMessageStruct
            Try
                progress = GetLocalResourceObject("String90").ToString & " : " & DTController.Rows(i)("TagName") & "(" & IP & ")"
            Catch ex As Exception
            End Try
            RVal = FalcoClient.FalcoGetDateTime(IP, 2003, Val(DTController.Rows(i)("DOORID")), DT1, Msg)
            If RVal <> 0 Then
                IsConnected = False
            Else
                IsConnected = True
            End If
            ' Clearing the three lines means each controller starts with empty text rather than
            ' the previous controller's, and ToString below has a string to work on.
            LCDMsg.FirstLine = ""
            LCDMsg.SecondLine = ""
            LCDMsg.ThirdLine = ""

            If IsConnected Then
                ' RVal is reused here, so from this point it holds the LCD call's result rather
                ' than the reachability probe's.
                RVal = FalcoClient.FalcoGetLCDMessage(IP, 2003, Val(DTController.Rows(i)("DOORID")), LCDMsg, Msg)
                ' On a nonzero result the heading is logged as failed, and the three line labels
                ' are logged with no text.
                If RVal <> 0 Then
                    DRowDResult = DResult.NewRow
                    DRowDResult("Log") = Me.GetLocalResourceObject("String48").ToString & TagName
                    DRowDResult("Status") = Me.GetLocalResourceObject("String49").ToString
                    DResult.Rows.Add(DRowDResult)

                    DRowDResult = DResult.NewRow
                    DRowDResult("Log") = "Line 1 : "
                    DRowDResult("Status") = ""
                    DResult.Rows.Add(DRowDResult)

                    DRowDResult = DResult.NewRow
                    DRowDResult("Log") = "Line 2 : "
                    DRowDResult("Status") = ""
                    DResult.Rows.Add(DRowDResult)

                    DRowDResult = DResult.NewRow
                    DRowDResult("Log") = "Line 3 : "
                    DRowDResult("Status") = ""
                    DResult.Rows.Add(DRowDResult)

                Else
                    ' Same heading resource as the failure branch; only the Status text differs,
                    ' String50 here against String49.
                    DRowDResult = DResult.NewRow
                    DRowDResult("Log") = Me.GetLocalResourceObject("String48").ToString & TagName
                    DRowDResult("Status") = Me.GetLocalResourceObject("String50").ToString
                    DResult.Rows.Add(DRowDResult)

                    DRowDResult = DResult.NewRow
                    DRowDResult("Log") = "Line 1 : " & LCDMsg.FirstLine.ToString
                    DRowDResult("Status") = ""
                    DResult.Rows.Add(DRowDResult)

                    DRowDResult = DResult.NewRow
                    DRowDResult("Log") = "Line 2 : " & LCDMsg.SecondLine.ToString
                    DRowDResult("Status") = ""
                    DResult.Rows.Add(DRowDResult)

                    DRowDResult = DResult.NewRow
                    DRowDResult("Log") = "Line 3 : " & LCDMsg.ThirdLine.ToString
                    DRowDResult("Status") = ""
                    DResult.Rows.Add(DRowDResult)

                End If
            Else
                ' As in the other two routines, an unreachable controller gets one timestamped
                ' failure row and no line rows.
                DRowDResult = DResult.NewRow
                DRowDResult("Log") = Me.GetLocalResourceObject("String99").ToString & TagName & " <<" & DateTime.Now.ToString & ">>"
                DRowDResult("Status") = Me.GetLocalResourceObject("String49").ToString
                DResult.Rows.Add(DRowDResult)
            End If
        Next i
        Finally
        System.Runtime.InteropServices.Marshal.ReleaseComObject(FalcoClient)
        End Try
        ' Stored only after every controller has been processed, replacing any earlier result.
        Session("DResult") = DResult

    End Sub

    ''' <summary>
    ''' Leaves for UploadStatusResult.aspx.
    ''' </summary>
    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton3.Click
        Response.Redirect("UploadStatusResult.aspx")
    End Sub

    ''' <summary>
    ''' Each callback shows the progress text written most recently by the upload loop, i.e. the
    ''' controller being handled at that moment.
    ''' </summary>
    Protected Sub CallBackPanelProgressBar_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles CallBackPanelProgressBar.Callback
        lblProgressResult.Text = progress
    End Sub

End Class
