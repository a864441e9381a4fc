' Lists every GTUser row in a grid and deletes the focused row only after the user confirms in a
' popup. The grid is bound on every request, including postbacks, so GetRowValues in the confirm
' handler reads the rows just loaded. A registered client function opens the edit page for an ID.
' Any exception during load is stored in session before redirecting to the info page.
Imports System.Data
Imports System.Data.SqlClient
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors

Partial Class GuardTour_GTUserView
    Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            BindGrid()
            If (Not Page.IsPostBack) Then
                Dim script As String
                ' OnGetRowValues appends the values it receives as the ID query parameter of an
                ' edit page opened in a new window.
                script = "<script language=javascript>function OnGetRowValues(values) { window.open('../GuardTour/GTUserEdit.aspx?Mode=Edit&ID=' + values, '_blank', 'scrollbars=1,toolbars=0,location=0,status=1,menubar=0,resizable=1,width=600'); }</script>"
                If (Not Page.IsStartupScriptRegistered("clientScript")) Then
                    Page.RegisterStartupScript("clientScript", script)
                End If
            End If
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    Sub BindGrid()
        Dim conn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim sql As String = "Select * from GTUser"
        Dim da As New SqlDataAdapter(sql, conn)
        Dim ds As New DataSet
        da.Fill(ds, "aData")
        DataGrid.DataSource = ds
        DataGrid.DataBind()
        conn.Close()
    End Sub

    Protected Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' A focused index of -1 means no row is focused, so the popup is not shown.
        If (Val(DataGrid.FocusedRowIndex) = -1) Then
            Exit Sub
        End If
        ' This only shows the confirmation popup. The delete itself waits for btnOkDelete.
        Popup.ShowOnPageLoad = True
    End Sub

    Protected Sub btnOkDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOkDelete.Click
        Popup.ShowOnPageLoad = False
        ' The focus is checked again because it can change between the popup opening and the
        ' confirm click.
        If (Val(DataGrid.FocusedRowIndex) = -1) Then
            Exit Sub
        End If

        Dim ActiveID As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString
        Using conn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            conn.Open()
            Dim cmd As New SqlCommand("Delete From GTUser Where ID=@ID", conn)
            cmd.Parameters.AddWithValue("@ID", ActiveID)
            cmd.ExecuteNonQuery()
        End Using
        ' Redirecting reloads the page, so the grid reflects the deletion and the popup stays
        ' closed.
        Response.Redirect("GTUserView.aspx")
    End Sub
End Class
