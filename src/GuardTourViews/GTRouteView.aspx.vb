Imports System
Imports System.Data
Imports System.Web
Imports System.Web.Mail
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data.SqlClient
Imports System.Math
Imports System.Configuration

Partial Class GuardTour_GTRouteView
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Binds the route grid on every request so later click handlers see current rows. Any
    ''' exception stores its message in Session("Error") and redirects to info.aspx.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            BindGrid()
            If Not Page.IsPostBack Then
                Dim strOKToOpen As String
                ' OnGetRowValues opens GTRouteEdit in a separate window, passing the received
                ' values as the ID in the query string.
                strOKToOpen = "<script language=javascript>function OnGetRowValues(values) { window.open('../GuardTour/GTRouteEdit.aspx?Mode=Edit&ID=' + values, '_blank', 'scrollbars=1,toolbars=0,location=0,status=1,menubar=0,resizable=1,width=600'); }</script>"
                ' Registration happens once per key, so repeated loads add no second copy of the
                ' script.
                If Not Page.IsStartupScriptRegistered("clientScript") Then
                    Page.RegisterStartupScript("clientScript", strOKToOpen)
                End If
            End If
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub


    ''' <summary>
    ''' Fetches all GTRoute rows into the DataSet table aData for the grid. Fill handles opening and
    ''' closing the connection, so the Close after it finds it already closed.
    ''' </summary>
    Sub BindGrid()
        Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim strSQLstring As String
        Dim objDataAdapter As SqlDataAdapter
        Dim objDataSet As DataSet
        strSQLstring = "Select * from GTRoute"
        objDataAdapter = New SqlDataAdapter(strSQLstring, objConn)
        objDataSet = New DataSet()
        objDataAdapter.Fill(objDataSet, "aData")
        Me.DataGrid.DataSource = objDataSet
        Me.DataGrid.DataBind()
        objConn.Close()
    End Sub

    ''' <summary>
    ''' Opens the confirmation popup only when a row has focus. A FocusedRowIndex of -1 exits
    ''' without any change.
    ''' </summary>
    Protected Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        Else
            Popup.ShowOnPageLoad = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on confirmation. It closes the popup, checks again that a row is focused, and deletes
    ''' the GTRoute row matching that row's RouteID.
    ''' </summary>
    Protected Sub btnOkDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOkDelete.Click
        Popup.ShowOnPageLoad = False
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        Else
            ' Only the RouteID column is requested; its value converted with ToString becomes the
            ' key.
            Dim strDeleteKey As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"RouteID"}).ToString()
            Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

            Try
                ' Open sits inside the Try, so the Finally closes the connection even when opening
                ' or the DELETE throws.
                objConn.Open()
                Dim objCommand As New SqlCommand("Delete From GTRoute Where RouteID=@RouteID", objConn)
                objCommand.Parameters.AddWithValue("@RouteID", strDeleteKey)
                objCommand.ExecuteNonQuery()
            Finally
                objConn.Close()
            End Try

            ' Reloading the same page binds the grid again without the removed route.
            Response.Redirect("GTRouteView.aspx")

        End If

    End Sub
End Class
