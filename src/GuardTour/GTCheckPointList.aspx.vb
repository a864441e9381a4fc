Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web
Imports System.Web.Mail
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports DevExpress.Web.ASPxMenu
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxTabControl
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Web.ASPxCallbackPanel

''' <summary>
''' Lists every controller row whose GTMode is 1 in the DataGrid, rebinding on each load, postbacks
''' included.
''' </summary>
Public Class GuardTour_GTCheckPointList
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Any binding failure stores the exception message in Session("Error") and redirects to the
    ''' info page.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message
            Response.Redirect("~/info.aspx")
        End Try
    End Sub
    Sub BindGrid()
        Dim Rs As SqlDataAdapter
        Dim objDS As DataSet
        Dim sSql As String
        Dim oConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sSql = "Select * from Controller Where GTMode=1"
        Rs = New SqlDataAdapter(sSql, oConn)
        objDS = New DataSet()
        ' Fill opens the closed connection itself and closes it again afterwards, so nothing is
        ' left open in the normal path.
        Rs.Fill(objDS, "aData")
        DataGrid.DataSource = objDS
        DataGrid.DataBind()
        oConn.Close()

    End Sub
End Class
