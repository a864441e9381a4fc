' Lists guard-tour routes in DataGridRoute, lets the user switch one route's status or every
' route's status, and shows today's checkpoint schedule for the focused route in DataGridCP. When
' DataGridCP raises a custom callback, CheckRouteProcess looks for today's GTRouteProcess rows for
' the focused route. If there are none, CreateRouteProcess builds them from the route's weekly
' time schedule, and then BindGridRouteProcess loads them. Every method opens its own connection
' from the ConnStr app setting, and each status button rebinds the route grid afterwards so the
' new status shows.
Imports System.Data.SqlClient
Imports System.Configuration
Imports DevExpress.Web.ASPxGridView
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Public Class GuardTour_GTRouteList
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            Page.RegisterStartupScript("MyScript", "<script language=javascript>function DelayFun() {  }</script>")
            ' The client object named timer is paused while a mouse button is held on DataGridCP
            ' and re-enabled at a 1000 ms interval on release.
            DataGridCP.Attributes("onmousedown") = "timer.SetEnabled(false);" & _
                           "timer.SetInterval(2000);"
            DataGridCP.Attributes("onmouseup") = "timer.SetInterval(1000);" & _
                            "timer.SetEnabled(true);"

            ' The route grid is filled only on the first request; the status buttons call BindGrid
            ' again after their updates.
            BindGrid()

        End If

    End Sub
    ''' <summary>
    ''' Loads every GTRoute row into DataGridRoute through a DataSet whose single table is named
    ''' Transaction2.
    ''' </summary>
    Sub BindGrid()
        Dim objconn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        Dim sSqlStatement As String = ""

        sSqlStatement = "SELECT * FROM GTRoute"

        da = New SqlDataAdapter(sSqlStatement, objconn)
        ds = New DataSet()
        da.Fill(ds, "Transaction2")
        DataGridRoute.DataSource = ds
        DataGridRoute.DataBind()

        da.Dispose()
        objconn.Close()
        objconn.Dispose()


    End Sub
    ''' <summary>
    ''' CheckRouteProcess must run first so that today's rows exist before BindGridRouteProcess
    ''' reads them.
    ''' </summary>
    Protected Sub DataGridCP_CustomCallback(ByVal sender As Object, ByVal e As ASPxGridViewCustomCallbackEventArgs) Handles DataGridCP.CustomCallback

        CheckRouteProcess()
        BindGridRouteProcess()
    End Sub

    Sub BindGridRouteProcess()
        ' A FocusedRowIndex of -1 means no route is focused, so DataGridCP is left unbound.
        If Val(DataGridRoute.FocusedRowIndex) = -1 Then Exit Sub
        Dim routeID As String = DataGridRoute.GetRowValues(DataGridRoute.FocusedRowIndex, New String() {"RouteID"}).ToString
        Dim objconn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        Dim sSqlStatement As String = ""

        ' The TrDate filter uses today's date as a yyyy/MM/dd literal. It must match the value
        ' CheckRouteProcess searches for and the value CreateRouteProcess inserts.
        sSqlStatement = "Select * from GTRouteProcess Where RouteID=@RouteID And TrDate='" + Format(Date.Now, "yyyy/MM/dd") + "'"

        da = New SqlDataAdapter(sSqlStatement, objconn)
        da.SelectCommand.Parameters.AddWithValue("@RouteID", routeID)
        ds = New DataSet()
        da.Fill(ds, "Transaction2")
        DataGridCP.DataSource = ds
        DataGridCP.DataBind()

        da.Dispose()
        objconn.Close()
        objconn.Dispose()


    End Sub

    ''' <summary>
    ''' Returns True when the focused route already has rows for today. It returns False when no row
    ''' is focused, when the query throws, or when it had to create the rows.
    ''' </summary>
    Function CheckRouteProcess() As Boolean
        Dim b As Boolean = False
        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        If Val(DataGridRoute.FocusedRowIndex) = -1 Then Return False
        Dim routeID As String = DataGridRoute.GetRowValues(DataGridRoute.FocusedRowIndex, New String() {"RouteID"}).ToString

        Try
            objConn.Open()

            Dim s As String = ""
            Dim cmd As SqlCommand
            Dim dr As SqlDataReader

            s = "Select * from GTRouteProcess Where RouteID=@RouteID And TrDate='" + Format(Date.Now, "yyyy/MM/dd") + "'"
            cmd = New SqlCommand(s, objConn)
            cmd.Parameters.AddWithValue("@RouteID", routeID)
            dr = cmd.ExecuteReader
            If dr.Read Then
                b = True
            End If
            dr.Close()

        Catch ex As Exception
            ' Finally still closes the connection, and CreateRouteProcess is skipped, so a failed
            ' lookup never triggers inserts.
            Return False

        Finally
            objConn.Close()

        End Try

        ' The rows are created only after the lookup completed and found nothing.
        If b = False Then
            CreateRouteProcess(routeID)
        End If
        Return b

    End Function
    ''' <summary>
    ''' Builds one SQL batch with an INSERT for each non-empty CP1..CP32 column of the route and
    ''' runs it in a single command. Checkpoint start times run on from one checkpoint to the next.
    ''' </summary>
    Sub CreateRouteProcess(ByVal routeid As String)

        Dim objconn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objconn.Open()
        Try
        Dim s As String = ""

        Dim da As SqlDataAdapter
        Dim ds As DataSet
        Dim grace As Integer = 0
        Dim StartTime As Date
        Dim EndTime As Date

        da = New SqlDataAdapter("Select * from GTRoute Inner Join GTTimeSchedule ON GTRoute.SchID = GTTimeSchedule.SchID Where GTRoute.RouteID=@RouteID", objconn)
        da.SelectCommand.Parameters.AddWithValue("@RouteID", routeid)
        ds = New DataSet()
        da.Fill(ds, "TBRoute")
        ' A route with no matching GTTimeSchedule row gets no process rows.
        If ds.Tables(0).Rows.Count > 0 Then
            ' The schedule columns are numbered by weekday, from 1 for Monday to 7 for Sunday.
            ' Each value has ":00" appended to today's date, so "08:00" becomes today 08:00:00.
            Select Case DateTime.Today.DayOfWeek
                Case DayOfWeek.Monday
                    StartTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("StartTime1") & ":00"
                    EndTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("EndTime1") & ":00"
                Case DayOfWeek.Tuesday
                    StartTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("StartTime2") & ":00"
                    EndTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("EndTime2") & ":00"
                Case DayOfWeek.Wednesday
                    StartTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("StartTime3") & ":00"
                    EndTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("EndTime3") & ":00"
                Case DayOfWeek.Thursday
                    StartTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("StartTime4") & ":00"
                    EndTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("EndTime4") & ":00"
                Case DayOfWeek.Friday
                    StartTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("StartTime5") & ":00"
                    EndTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("EndTime5") & ":00"
                Case DayOfWeek.Saturday
                    StartTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("StartTime6") & ":00"
                    EndTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("EndTime6") & ":00"
                Case DayOfWeek.Sunday
                    StartTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("StartTime7") & ":00"
                    EndTime = Format(Date.Now, "yyyy/MM/dd") & " " & ds.Tables(0).Rows(0)("EndTime7") & ":00"
            End Select
            ' GracePeriod is added in minutes only to RealEndTime, not to EndTime or the next
            ' checkpoint's start.
            grace = ds.Tables(0).Rows(0)("GracePeriod")
            Dim cp As String = ""
            Dim cpmin As String = ""
            Dim prm As New List(Of SqlParameter)
            prm.Add(New SqlParameter("@RouteID", routeid))
            ' With a start of 08:00, CPMin1=10, CPMin2=15 and grace 5, CP1 gets 08:00/08:10/08:15
            ' and CP2 gets 08:10/08:25/08:30. An empty CP column adds no row and does not move the
            ' clock, and Location keeps the loop number, so "02" can be missing between "01" and
            ' "03".
            For i As Integer = 1 To 32
                cp = "CP" & i
                cpmin = "CPMin" & i
                ' Val turns a blank or non-numeric CPMin into 0 minutes, so that checkpoint gets
                ' the same start and end time.
                If Not ds.Tables(0).Rows(0)(cp).ToString() = "" Then
                    s &= " INSERT INTO GTRouteProcess(RouteID,TrDate,[Location],[CheckPoint],StartTime,EndTime,RealEndTime,AllowedTravelTime,Status) Values ("

                    s &= "@RouteID,"
                    s &= "'" & Format(Date.Now, "yyyy/MM/dd") & "',"
                    s &= "'" & Format(i, "00") & "',"

                    ' Each checkpoint value goes in as its own numbered parameter, which keeps the
                    ' names unique within the batch.
                    s &= "@CP" & i & ","
                    prm.Add(New SqlParameter("@CP" & i, ds.Tables(0).Rows(0)(cp).ToString))
                    s &= "'" & StartTime & "',"
                    s &= "'" & StartTime.AddMinutes(Val(ds.Tables(0).Rows(0)(cpmin))) & "',"
                    s &= "'" & StartTime.AddMinutes(Val(ds.Tables(0).Rows(0)(cpmin)) + grace) & "',"

                    s &= "'" & ds.Tables(0).Rows(0)(cpmin) & "',"
                    ' Status starts as an empty string for each new row.
                    s &= "'')"
                    ' The next checkpoint starts when this one's allowed travel time ends.
                    StartTime = StartTime.AddMinutes(Val(ds.Tables(0).Rows(0)(cpmin)))

                End If

            Next
            ' The batch is empty when all 32 CP columns are blank, and then no command is sent.
            If s <> "" Then
                Dim cmds As New SqlCommand(s, objconn)
                cmds.Parameters.AddRange(prm.ToArray())
                cmds.ExecuteNonQuery()
            End If

        End If

        Finally
            ' There is no Catch, so insert errors reach the callback after the connection is
            ' closed.
            objconn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A Status equal to "0" is shown as inactive and anything else as active. Errors during the
    ''' comparison are ignored, which leaves the default text.
    ''' </summary>
    Protected Sub DataGridRoute_CustomColumnDisplayText(ByVal sender As Object, ByVal e As ASPxGridViewColumnDisplayTextEventArgs) Handles DataGridRoute.CustomColumnDisplayText

        If e.Column.FieldName = "Status" Then
            Try
                If e.GetFieldValue("Status") = "0" Then
                    e.DisplayText = "Tour Inactive"
                Else
                    e.DisplayText = "Tour Active"
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Protected Sub DataGridRoute_HtmlRowPrepared(ByVal sender As Object, ByVal e As ASPxGridViewTableRowEventArgs) Handles DataGridRoute.HtmlRowPrepared

        If e.RowType = GridViewRowType.Data Then
            ' Uses the same "0" test as the display text, so red rows are the inactive ones and
            ' blue rows the active ones.
            If e.GetValue("Status") = "0" Then
                e.Row.ForeColor = Drawing.Color.Red
            Else
                e.Row.ForeColor = Drawing.Color.Blue

            End If


        End If
    End Sub

    ''' <summary>
    ''' Sets only the focused route inactive; nothing happens when no row is focused.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        If Val(DataGridRoute.FocusedRowIndex) = -1 Then Exit Sub
        Dim routeID As String = DataGridRoute.GetRowValues(DataGridRoute.FocusedRowIndex, New String() {"RouteID"}).ToString

        Dim objconn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objconn.Open()
        Dim sqlcoms As New SqlCommand("UPDATE GTROUTE SET STATUS = 'False' Where RouteID=@RouteID", objconn)
        sqlcoms.Parameters.AddWithValue("@RouteID", routeID)
        sqlcoms.ExecuteNonQuery()
        objconn.Close()
        BindGrid()
    End Sub

    ''' <summary>
    ''' Sets only the focused route active, with the same focus check as ASPxButton1.
    ''' </summary>
    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton2.Click
        If Val(DataGridRoute.FocusedRowIndex) = -1 Then Exit Sub
        Dim routeID As String = DataGridRoute.GetRowValues(DataGridRoute.FocusedRowIndex, New String() {"RouteID"}).ToString

        Dim objconn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objconn.Open()
        Dim sqlcoms As New SqlCommand("UPDATE GTROUTE SET STATUS = 'True' Where RouteID=@RouteID", objconn)
        sqlcoms.Parameters.AddWithValue("@RouteID", routeID)
        sqlcoms.ExecuteNonQuery()
        objconn.Close()
        BindGrid()
    End Sub

    ''' <summary>
    ''' Sets every route inactive, whatever row is focused.
    ''' </summary>
    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton3.Click
        Dim objconn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objconn.Open()
        Dim sqlcoms As New SqlCommand("UPDATE GTROUTE SET STATUS = 'False'", objconn)
        sqlcoms.ExecuteNonQuery()
        objconn.Close()
        BindGrid()
    End Sub

    ''' <summary>
    ''' Sets every route active, whatever row is focused.
    ''' </summary>
    Protected Sub ASPxButton4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton4.Click
        Dim objconn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objconn.Open()
        Dim sqlcoms As New SqlCommand("UPDATE GTROUTE SET STATUS = 'True'", objconn)
        sqlcoms.ExecuteNonQuery()
        objconn.Close()
        BindGrid()
    End Sub
End Class
