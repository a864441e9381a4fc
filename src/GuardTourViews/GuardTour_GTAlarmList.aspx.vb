' Shows the twenty newest unacknowledged guard tour alarms in a grid and lets a user acknowledge
' one alarm or all of them. Page_Load and every grid custom callback call BindGrid, which reloads
' the grid from GTAlarmTransaction. ASPxButton1 and ASPxButton2 fill the Popup2 fields and open
' the popup. btnOk then reads those same fields to choose the update, log the action through
' Utility and refresh the grid; txtID holds either a row ID or "ALL". The popup fields are the
' only state passed between the buttons and btnOk.
Imports System.Data
Imports System.Data.SqlClient
Imports DevExpress.Web.ASPxGridView
Imports System.Web

Partial Class GuardTour_GTAlarmList
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Page.IsPostBack = False Then
            Page.RegisterStartupScript("MyScript", "<script language=javascript>function DelayFun() {  }</script>")
            ' Holding the mouse down on the grid turns the client-side timer off, and releasing it
            ' turns the timer back on with a 1000 ms interval.
            DataGrid.Attributes("onmousedown") = "timer.SetEnabled(false);timer.SetInterval(2000);"
            DataGrid.Attributes("onmouseup") = "timer.SetInterval(1000);timer.SetEnabled(true);"

            BindGrid()
        End If
    End Sub

    ''' <summary>
    ''' Each call creates a new connection. Fill opens and closes the connection itself when it
    ''' starts closed, so the later Close only comes before Dispose.
    ''' </summary>
    Public Sub BindGrid()
        Dim cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim strSQL As String = ""

        ' Only unacknowledged rows are returned, newest ID first, capped at 20. TrDateTime is
        ' built by joining the TrDate and TrTime strings with one space.
        strSQL = "SELECT TOP (20) ID, TrDate, TrTime, TrDate + ' ' + TrTime AS TrDateTime, CardNo, CardName, RouteID, [Location], [CheckPoint], Status " & _
                "FROM GTAlarmTransaction where IsAknowledge='False' ORDER BY ID DESC"

        Dim adapter As New SqlDataAdapter(strSQL, cn)
        Dim ds As New DataSet()
        adapter.Fill(ds, "Transaction2")

        DataGrid.DataSource = ds
        DataGrid.DataBind()

        adapter.Dispose()
        cn.Close()
        cn.Dispose()
    End Sub

    Protected Sub DataGrid_CustomCallback(ByVal sender As Object, ByVal e As DevExpress.Web.ASPxGridView.ASPxGridViewCustomCallbackEventArgs) Handles DataGrid.CustomCallback
        BindGrid()
    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        ' FocusedRowIndex is -1 when no row has focus, so the popup opens only for a focused row.
        Dim focusedRow As Double = Val(DataGrid.FocusedRowIndex)
        If (focusedRow <> -1) Then
            Dim intID As Object = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString()

            'Set value to the Popup
            txtID.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString()
            txtDateTime.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString()
            txtRouteID.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "RouteID").ToString()
            txtCardNo.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString()
            txtCardName.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardName").ToString()
            txtLocation.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Location").ToString()
            txtCheckPoint.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CheckPoint").ToString()
            txtEvent.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Status").ToString()
            ' The comment is cleared so text from an earlier acknowledgement is not carried into
            ' this one.
            txtComment.Text = ""

            Popup2.ShowOnPageLoad = True
        End If
    End Sub

    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton2.Click
        Dim focusedRow As Double = Val(DataGrid.FocusedRowIndex)
        ' A focused row must exist before the acknowledge-all popup opens, even though that row's
        ' values are not shown in it.
        If (focusedRow <> -1) Then
            Dim intID As Object = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString()

            'Set value to the Popup
            txtID.Text = "ALL"
            txtDateTime.Text = Format(DateTime.Now, "yyyy/MM/dd")
            txtRouteID.Text = ""
            txtCardNo.Text = "0000000000"
            txtCardName.Text = ""
            txtLocation.Text = ""
            txtCheckPoint.Text = ""
            txtEvent.Text = "Aknowledge ALL"
            txtComment.Text = ""

            Popup2.ShowOnPageLoad = True
        End If
    End Sub

    Protected Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim sqlStr As String = ""
        ' Single quotes are removed from the comment before it is stored, so "don't" becomes
        ' "dont".
        Dim userComment As String = txtComment.Text.Replace("'", "")
        ' Session("GTUsername") must be set, or ToString throws before any update runs.
        Dim userName As String = Session("GTUsername").ToString()
        If txtID.Text = "ALL" Then
            sqlStr = "Update GTAlarmTransaction Set IsAknowledge='True',UserComment=@UserComment,AknowledgeBy=@AknowledgeBy , AknowledgeDate=GetDate() Where IsAknowledge='False'"
        Else
            sqlStr = "Update GTAlarmTransaction Set IsAknowledge='True' ,UserComment=@UserComment,AknowledgeBy=@AknowledgeBy , AknowledgeDate=GetDate() Where ID=@ID"
        End If

        Dim cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim ackFailed As Boolean = False

        Try
            cn.Open()

            Dim cmd As SqlCommand
            cmd = New SqlCommand(sqlStr, cn)
            cmd.Parameters.AddWithValue("@UserComment", userComment)
            cmd.Parameters.AddWithValue("@AknowledgeBy", userName)
            ' @ID is always supplied. In the ALL case its value is the text "ALL", and that
            ' statement does not reference it.
            cmd.Parameters.AddWithValue("@ID", txtID.Text)
            cmd.ExecuteNonQuery()

        Catch myException As Exception
            ' Keep the popup open and tell the user the acknowledgement was not saved.
            ackFailed = True
            Popup2.ShowOnPageLoad = True
            ClientScript.RegisterStartupScript(Me.GetType(), "AckError", "alert('The alarm could not be acknowledged. Please try again.');", True)
            ' Return leaves the handler after Finally runs, so the popup stays open and the grid
            ' is not rebound.
            Return
        Finally
            cn.Close()

            ' The log entry is written in Finally, and only when the update above succeeded.
            If Not ackFailed AndAlso txtID.Text = "ALL" Then
                Dim objUtil As New Utility
                ' Bulk acknowledgements are logged with the fixed event text "ALL Alarm". The
                ' route and checkpoint fields were blanked by ASPxButton2.
                objUtil.InsertGTTransaction(Format(DateTime.Now, "yyyy/MM/dd"), Format(DateTime.Now, "HH:mm:ss"), Session("GTUsername"), "ALL Alarm", txtRouteID.Text, txtCheckPoint.Text, "Aknowledge Alarm", "", "")
                objUtil = Nothing
            ElseIf Not ackFailed Then
                Dim objUtil As New Utility
                objUtil.InsertGTTransaction(Format(DateTime.Now, "yyyy/MM/dd"), Format(DateTime.Now, "HH:mm:ss"), Session("GTUsername"), txtEvent.Text, txtRouteID.Text, txtCheckPoint.Text, "Aknowledge Alarm", "", "")
                objUtil = Nothing
            End If
        End Try

        ' This line is reached only on success. Closing the popup and rebinding drops the
        ' acknowledged rows from the grid.
        Popup2.ShowOnPageLoad = False

        BindGrid()
    End Sub
End Class
