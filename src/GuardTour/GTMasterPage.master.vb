Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports DevExpress.Web.ASPxMenu

Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class GuardTour_MasterPage
    Inherits System.Web.UI.MasterPage

    ''' <summary>
    ''' The company label is refreshed on every request, postbacks included, from the first column
    ''' of the first row of table41. Any error is swallowed, so the label keeps its markup default
    ''' when the query fails.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim strsql As String = ""

        Try
            conn.Open()
            strsql = "Select table41_01 from table41"

            Dim comms As New SqlCommand(strsql, conn)
            Dim reader As SqlDataReader
            reader = comms.ExecuteReader()

            If reader.Read Then
                lblCompany.Text = reader(0).ToString
            End If
            reader.Close()

        Catch Ex As Exception

        Finally
            conn.Close()

        End Try

        ' On first load only, a session whose access level is not "Admin", including an empty one,
        ' gets fixed menu positions disabled. Because the items are picked by index, reordering
        ' them in the markup changes which entries are locked.
        If Not Page.IsPostBack Then

            If Not Session("GTAccessLevel") = "Admin" Then
                ASPxMenu2.Items(1).Items(0).Enabled = False
                ASPxMenu2.Items(1).Items(1).Enabled = False
                ASPxMenu2.Items(1).Items(2).Enabled = False
                ASPxMenu2.Items(1).Items(3).Enabled = False
                ASPxMenu2.Items(2).Items(0).Enabled = False

                ASPxMenu1.Items(1).Enabled = False
                ASPxMenu1.Items(2).Enabled = False
                ASPxMenu1.Items(3).Enabled = False
            End If
        End If

    End Sub

End Class
