Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class GuardTour_GTCardList
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on every load, postbacks included, so the grid is rebuilt from the database on each
    ''' request; any error message goes into session "Error" before redirecting to the info page.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message
            Response.Redirect("~/info.aspx")
        End Try
    End Sub
    Public Sub BindGrid()
        Dim objConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ' Only cards flagged GTCard=1 are listed, with every column, so the grid's bound columns
        ' rely on the CardDB schema.
        Dim sSQL As String = "Select * from CardDB Where GTCard=1"
        Dim adapter As SqlDataAdapter = New SqlDataAdapter(sSQL, objConnection)
        Dim ds As New DataSet()

        adapter.Fill(ds, "aData")
        DataGrid.DataSource = ds
        DataGrid.DataBind()

        objConnection.Close()
    End Sub
End Class
