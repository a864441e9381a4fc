' Code-behind for the report menu page: it sets the request culture from the session's language
' code, falling back to en-US, and on first load gets the product title from Utility.
Imports Microsoft.VisualBasic
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebParts
Imports System.Web.UI.HtmlControls
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxGridView.Export
Imports DevExpress.Web.ASPxGridView.Export.Helper

Partial Public Class ReportMenu
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' ASP.NET calls this before Page_Load, so the culture set here applies to formatting and
    ''' resource lookup for the whole request.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()

        Dim langCode As String
        ' An empty session language falls back to en-US.
        If Session("DL") <> "" Then
            langCode = Session("DL").ToString
        Else
            langCode = "en-US"
        End If
        UICulture = langCode
        Culture = langCode

        ' CreateSpecificCulture turns a neutral code such as "fr" into a specific culture, which
        ' number and date formatting need.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(langCode)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(langCode)

        MyBase.InitializeCulture()

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs only on the first request, not on postbacks.
        If Not Page.IsPostBack Then
            Dim GetProductTitle As String
            Dim u As New Utility
            GetProductTitle = u.GetProductTitle
            u = Nothing
        End If
    End Sub


End Class
