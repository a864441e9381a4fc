' Shows the guard-tour alarm log by running the SQL text stored in Session("GTTSQL") and binding
' the result to DataGrid, with page culture taken from Session("DL") or en-US. BindGrid runs on
' every load, postbacks included, so the grid is filled again before any button handler runs. The
' buttons either return to GTAlarmLogFilter.aspx or send ExpGrid's content as a PDF or XLS file.
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class GuardTour_GTAlarmLog
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        Dim lang As String
        ' A missing Session("DL") compares equal to "" in Visual Basic, so it also falls back to
        ' en-US.
        If Not Session("DL") = "" Then
            lang = Session("DL").ToString()
        Else
            lang = "en-US"
        End If

        MyBase.UICulture = lang
        MyBase.Culture = lang
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(lang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lang)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            BindGrid()
        Catch ex As Exception
            Response.Write(ex.Message.ToString)

        End Try
    End Sub

    Public Sub BindGrid()
        Dim sql As String
        sql = Session("GTTSQL")

        Dim myConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim myAdapter As New SqlDataAdapter(sql, myConnection)
        Dim DataSet As New DataSet()
        ' Fill opens and closes the connection itself, so no Open call is needed, and the result
        ' table is named "GTTSQL".
        myAdapter.Fill(DataSet, "GTTSQL")

        Me.DataGrid.DataSource = DataSet
        Me.DataGrid.DataBind()
        myConnection.Close()
    End Sub

    Protected Sub ASPxButton2_Click(sender As Object, e As EventArgs) Handles ASPxButton2.Click
        Response.Redirect("GTAlarmLogFilter.aspx")
    End Sub

    Protected Sub ASPxButton3_Click(sender As Object, e As EventArgs) Handles ASPxButton3.Click
        ExpGrid.WritePdfToResponse("Alarm Log")
    End Sub

    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        Me.ExpGrid.WriteXlsToResponse("Alarm Log")
    End Sub
End Class
