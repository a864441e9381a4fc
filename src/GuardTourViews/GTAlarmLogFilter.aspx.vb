Imports dxe = DevExpress.Web.ASPxEditors
Imports dxg = DevExpress.Web.ASPxGridView
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls.Style
Imports System.Configuration

Partial Class GuardTour_GTAlarmLogFilter
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Rebinds the card grid on every request, postbacks included, and does the one-time setup only
    ''' on first load; any exception stores its message in Session("Error") and redirects to the
    ''' info page.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call BindGrid()
            If Me.Page.IsPostBack = False Then
                ' Defines the client callback that forwards a grid row's values to
                ' SelectAndClosePopup.
                Dim strScript As String = "<script language=javascript>function OnGetRowValues(values) { SelectAndClosePopup(values); }</script>"


                ' The key check keeps the script from being registered twice under "clientScript".
                If Not Me.Page.IsStartupScriptRegistered("clientScript") Then
                    Me.Page.RegisterStartupScript("clientScript", strScript)
                End If

                ' Both dates default to today, so the initial filter covers only the current day.
                cboDateFrom.Value = Date.Today()
                cboDateTo.Value = Date.Today()
                LoadRoute()

            End If
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub


    ''' <summary>
    ''' Loads the CardDB rows flagged GTCard=1 into a DataSet table named "aData" and binds them to
    ''' Datagrid; Fill opens and closes the connection itself.
    ''' </summary>
    Sub BindGrid()
        Dim myConnection As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim myDataAdapter As SqlDataAdapter
        Dim Sql As String
        Dim ds As DataSet

        Sql = "Select * from CardDB Where GTCard=1"
        myDataAdapter = New SqlDataAdapter(Sql, myConnection)
        ds = New DataSet()
        myDataAdapter.Fill(ds, "aData")

        Datagrid.DataSource = ds
        Datagrid.DataBind()

        myConnection.Close()
    End Sub

    ''' <summary>
    ''' Fills cboRoute from GTRoute with a zero-padded ID, a tab and the description as text, and
    ''' the raw RouteID as value; RouteID 7 with "North" shows "0007", tab, "North" and carries "7".
    ''' </summary>
    Protected Sub LoadRoute()
        cboRoute.Items.Clear()

        Dim myDataReader As SqlDataReader = Nothing
        Dim myConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim myCommand As SqlCommand
        Try
            myConnection.Open()


            myCommand = New SqlCommand("Select * from GTRoute ", myConnection)
            myDataReader = myCommand.ExecuteReader()

            While myDataReader.Read
                cboRoute.Items.Add(Format(Val(myDataReader("RouteID")), "0000").ToString & vbTab & myDataReader("RouteDesc").ToString, myDataReader("RouteID").ToString)
            End While

            myDataReader.Close()
            myConnection.Close()

        Catch myerror As Exception
            ' Rethrows so Page_Load's handler reports the error.
            Throw
        Finally
            If myDataReader IsNot Nothing Then myDataReader.Close()
            myConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the alarm query here but runs it on GTAlarmLog.aspx, passing the SQL through
    ''' Session("GTTSQL").
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Dim DateFrom, DateTo, TimeFrom, TimeTo, strSql As String
        strSql = ""
        ' The fixed "yyyy/MM/dd" format keeps string comparison against TrDate in date order.
        DateFrom = Format(CDate(cboDateFrom.Value), "yyyy/MM/dd")
        DateTo = Format(CDate(cboDateTo.Value), "yyyy/MM/dd")
        ' Val gives 0 for blank or non-numeric input, so hour "7" and minute "" become "07:00:00";
        ' seconds are always zero.
        TimeFrom = Format(Val(txtHourFrom.Text), "00") & ":" & Format(Val(txtMinuteFrom.Text), "00") & ":" & Format(0, "00")
        TimeTo = Format(Val(txtHourTo.Text), "00") & ":" & Format(Val(txtMinuteTo.Text), "00") & ":" & Format(0, "00")
        strSql = "SELECT ID, TrDate, TrTime, TrDate + ' ' + TrTime AS TrDateTime, CardNo, CardName, RouteID, [Location], [CheckPoint], Status FROM GTAlarmTransaction"
        ' Date and time ranges are tested separately, so the time window applies within each day
        ' of the range.
        strSql = strSql & " Where TrDate >= '" & DateFrom & "' AND TrDate <= '" & DateTo & "' AND TrTime >='" & TimeFrom & "' AND TrTime <='" & TimeTo & "'"
        If chkignorecard.Checked = False Then
            strSql = strSql & " AND CardNo>='" & Replace(txtCardFrom.Text, "'", "''") & "' AND CardNo<='" & Replace(txtCardTo.Text, "'", "''") & "'"
        End If
        If chkignoreroute.Checked = False Then
            strSql = strSql & " AND RouteID='" & Replace(CStr(cboRoute.Value), "'", "''") & "'"
        End If

        Session("GTTSQL") = strSql
        Response.Redirect("GTAlarmLog.aspx")
    End Sub

End Class
