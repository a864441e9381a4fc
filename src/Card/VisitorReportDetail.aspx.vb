Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Threading
Imports System.Globalization
Imports DevExpress.Web.ASPxGridView
imports DevExpress.Web.ASPxExtenders
Imports DevExpress.Web.ASPxGridView.Localization
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView.Export
Imports System.Web.UI.Page
Imports DevExpress.Web.ASPxGridView.Extensions
Imports System.Configuration
Imports System.Data.SqlClient

Partial Public Class VisitorReportDetail
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


    ''' <summary>
    ''' Picks the request culture from the session key DL, so a missing or empty value falls back to
    ''' en-US. The specific culture drives number and date formatting on the thread, while the UI
    ''' culture selects the resources.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()

        Dim Idiom As String
        If Not Session("DL") = "" Then
            Idiom = Session("DL").ToString
        Else
            Idiom = "en-US"
        End If

        UICulture = Idiom
        Culture = Idiom
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(Idiom)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(Idiom)

        MyBase.InitializeCulture()
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' Grid captions are localized only on the first request and only for pt-BR and es-ES.
            ' Every other culture keeps the grid's built-in text.
            If Not Page.IsPostBack Then

                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                ElseIf Session("DL") = "es-ES" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                    DataGrid.SettingsText.EmptyDataRow = "No hay registros"
                End If

            End If

        Catch ex As Exception

        End Try

        Try

            ' Binding runs on every request, postbacks included, so paging, grouping and the
            ' export buttons all see a freshly filled grid. Any failure stores its message in
            ' Session("Error") and sends the user to info.aspx.
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try

    End Sub

    ''' <summary>
    ''' Runs whatever query text is held in Session("VisitorReportSQL") and binds the grid to the
    ''' result.
    ''' </summary>
    Public Sub BindGrid()

        Dim TsqlString As String
        Dim conn As SqlConnection

        TsqlString = CStr(Session("VisitorReportSQL"))

        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim da As New SqlDataAdapter(TsqlString, conn)
        Dim ds As New DataSet()


        ' Fill opens the connection itself if it is closed. The result lands in a table named
        ' TSQL, and because no DataMember is set, the grid shows the data set's first table.
        da.Fill(ds, "TSQL")

        DataGrid.DataSource = ds
        DataGrid.DataBind()

        conn.Close()

    End Sub

    Protected Sub ASPxButton2_Click(sender As Object, e As EventArgs) Handles ASPxButton2.Click
        Response.Redirect("VisitorReportView.aspx")

    End Sub

    ''' <summary>
    ''' Click handlers run after Page_Load has rebound the grid, so the exporter writes the current
    ''' rows as a PDF download named Visitor Report.
    ''' </summary>
    Protected Sub ASPxButton3_Click(sender As Object, e As System.EventArgs) Handles ASPxButton3.Click
        ExpGrid.WritePdfToResponse("Visitor Report")
    End Sub

    Protected Sub ASPxButton1_Click(sender As Object, e As System.EventArgs) Handles ASPxButton1.Click
        ExpGrid.WriteXlsToResponse("Visitor Report")
    End Sub


End Class
