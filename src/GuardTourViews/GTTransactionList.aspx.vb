' Shows the twenty newest guard tour transactions in a grid, ordered by ID from highest down. The
' grid is filled on the first request and filled again whenever it raises a custom callback. Mouse
' handlers on the grid pause and resume a client-side object named timer while a mouse button is
' held down.
Imports System.Data
Imports System.Data.SqlClient
Imports DevExpress.Web.ASPxGridView

Partial Class GuardTour_GTTransactionList
    Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If (Not Page.IsPostBack) Then
            Page.RegisterStartupScript("MyScript", "<script language=javascript>function DelayFun() {  }</script>")
            ' Pressing on the grid disables the timer and sets a two-second interval. Releasing
            ' sets a one-second interval and enables it again, so the timer does not tick
            ' mid-press.
            DataGrid.Attributes("onmousedown") = "timer.SetEnabled(false);timer.SetInterval(2000);"
            DataGrid.Attributes("onmouseup") = "timer.SetInterval(1000);timer.SetEnabled(true);"
            BindGrid()
        End If
    End Sub

    Sub BindGrid()
        Dim conn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim sql As String = ""

        ' TrDateTime joins the date and time text with one space for display. Ordering by ID
        ' descending makes TOP (20) return the highest IDs.
        sql = "SELECT TOP (20) ID, TrDate, TrTime, TrDate + ' ' + TrTime AS TrDateTime, CardNo, CardName, RouteID, TagName, [Transaction], TrCode, " & _
              "Status " & _
              "FROM GTTransaction ORDER BY ID DESC"
        Dim da As New SqlDataAdapter(sql, conn)
        Dim ds As New DataSet
        da.Fill(ds, "Transaction2")
        DataGrid.DataSource = ds
        DataGrid.DataBind()
        da.Dispose()
        conn.Close()
        conn.Dispose()
    End Sub

    ''' <summary>
    ''' Each client-triggered callback runs the query again, so the grid picks up newly added
    ''' transactions.
    ''' </summary>
    Protected Sub DataGrid_CustomCallback(ByVal sender As Object, ByVal e As DevExpress.Web.ASPxGridView.ASPxGridViewCustomCallbackEventArgs) Handles DataGrid.CustomCallback
        BindGrid()
    End Sub
End Class
