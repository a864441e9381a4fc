Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Globalization
Imports System.Threading
Imports System.Web
Imports System.Web.Security
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxClasses
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Configuration
Imports System.Configuration

Partial Class GuardTour_GTTransactionLog
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Uses the culture name in Session("DL"), or en-US when it is empty or missing. The culture is
    ''' applied to the page and the current thread before base initialization, so grid and export
    ''' formatting follow it.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim cultureName As String
        If Not Session("DL") = "" Then
            cultureName = Session("DL").ToString()
        Else
            cultureName = "en-US"
        End If
        Me.UICulture = cultureName
        Me.Culture = cultureName
        ' CreateSpecificCulture turns a neutral name such as "fr" into a specific culture, which
        ' the thread's formatting culture needs. The UI culture takes the name as given.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(cultureName)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(cultureName)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Rebinds on every request. Errors are written into the response instead of redirecting.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            BindGrid()
        Catch ex As Exception
            Response.Write(ex.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Runs the SQL text stored in Session("GTTSQL") and binds the result. If the session holds no
    ''' query, Fill fails and Page_Load writes the message.
    ''' </summary>
    Sub BindGrid()
        Dim DBSQL As String = Session("GTTSQL")
        Dim MyConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        Dim MyAdapter As New SqlDataAdapter(DBSQL, MyConn)
        Dim ds As New DataSet
        MyAdapter.Fill(ds, "GTTSQL")
        DataGrid.DataSource = ds
        DataGrid.DataBind()
        MyConn.Close()
    End Sub

    Protected Sub ASPxButton2_Click(sender As Object, e As EventArgs) Handles ASPxButton2.Click
        Response.Redirect("GTTransactionFilter.aspx")
    End Sub

    Protected Sub ASPxButton3_Click(sender As Object, e As EventArgs) Handles ASPxButton3.Click
        ' Sends the grid's data through ExpGrid as a download titled Guard Tour Log: PDF here, XLS
        ' in ASPxButton1_Click.
        ExpGrid.WritePdfToResponse("Guard Tour Log")
    End Sub

    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        ExpGrid.WriteXlsToResponse("Guard Tour Log")
    End Sub
End Class
