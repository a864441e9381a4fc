' Loads every row of the TimeZone table and shows it in a report viewer, using a culture taken
' from session key DL. ASP.NET calls InitializeCulture before Page_Load, so the thread culture is
' set before the report is built. Page_Load stores the filled DataSet under session key TZ and
' passes it, with the culture, to a TimeZone report. On any failure it stores the message under
' session key Error and redirects to info.aspx.
Imports DevExpress.XtraReports.Web
Imports DevExpress.XtraPrinting
Imports DevExpress.Web.ASPxEditors
Imports System
Imports System.Drawing.Printing
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Configuration

Partial Public Class TimeZoneReport
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    Protected Overrides Sub InitializeCulture()
        ' In Visual Basic a missing DL compares equal to an empty string, so it also yields en-US.
        Dim culture As String = If(Not Session("DL") = "", Session("DL").ToString(), "en-US")
        Me.UICulture = culture
        Me.Culture = culture
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(culture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim conn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Dim sql As String = "SELECT * from TimeZone"
            Dim adapter As New SqlDataAdapter(sql, conn)
            Dim ds As New DataSet()
            ' Fill opens the closed connection itself, fills a table named TZ, then closes it
            ' again.
            adapter.Fill(ds, "TZ")
            Session("TZ") = ds
            conn.Close()
            ' As in InitializeCulture, a missing DL falls back to en-US.
            Dim report1 As New TimeZone(CType(Session("TZ"), DataSet), If(Not Session("DL") = "", Session("DL").ToString(), "en-US"))
            report1.CreateDocument()
            ReportViewer1.Report = report1
        Catch ex As Exception
            Session("Error") = ex.Message.ToString()
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

End Class
