Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web
Imports System.Web.Mail
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxTabControl
Imports DevExpress.XtraReports.Web.ReportToolbar
Imports DevExpress.XtraReports.Web.ReportViewer
Imports DevExpress.XtraReports.Web

Partial Class GuardTour_GTTSReport
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Builds a summary report for one date, optionally narrowed to one route, from route-process
    ''' rows joined to their route, and gives it to the viewer.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Dim oConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Dim Rs As SqlDataAdapter
            Dim objDS As DataSet
            Dim sSql As String

            sSql = "SELECT * from GTROUTEPROCESS INNER JOIN GTROUTE ON GTROUTEPROCESS.RouteID = GTROUTE.RouteID Where GTROUTEPROCESS.TrDate=@aDate"
            ' An empty RouteID means all routes for the date; if RouteID or aDate is missing from
            ' the request, ToString throws and the Catch handles it.
            If Request.Params("RouteID").ToString <> "" Then
                sSql = sSql & " AND GTROUTEPROCESS.RouteID=@RouteID"
            End If


            Rs = New SqlDataAdapter(sSql, oConn)
            Rs.SelectCommand.Parameters.AddWithValue("@aDate", Request.Params("aDate").ToString)
            ' @RouteID is always supplied, even when the route filter was not appended and the
            ' query text never references it.
            Rs.SelectCommand.Parameters.AddWithValue("@RouteID", Request.Params("RouteID").ToString)
            objDS = New DataSet()
            Rs.Fill(objDS, "GTTS")
            ' The filled DataSet is stored in session as "GTTS" and read back from there to build
            ' the report.
            Session("GTTS") = objDS
            oConn.Close()
            Dim report As New GTSummary(CType(Session("GTTS"), DataSet), Request.Params("aDate").ToString)
            ' integrate the report into the viewer
            ReportViewer1.Report = report

        Catch ex As Exception
            ' The error is only recorded and there is no redirect, so the page renders with no
            ' report assigned.
            Session("Error") = ex.Message
        End Try
    End Sub

End Class
