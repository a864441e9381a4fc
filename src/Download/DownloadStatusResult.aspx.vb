' Shows a result table kept in session under "DResult" in a DevExpress grid and lets the user
' export it as PDF or Excel through the ExpGrid exporter. The page culture comes from session "DL"
' and defaults to en-US; pt-BR also gets translated pager and group-panel text. The delete button
' navigates to a card view page chosen by session "DA" and the card range, or to the main page.
Imports System.Data
Imports System.Threading
Imports System.Globalization
Imports System.Data.SqlClient
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxTabControl
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxGridView.Export
Imports System.Security.Cryptography
Imports System.Web.UI.WebControls

Partial Class DownloadStatusResult
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        Dim ss As String
        ' A missing "DL" key compares equal to "" in Visual Basic, so it also falls back to en-US.
        If Not Session("DL") = "" Then
            ss = Session("DL").ToString()
        Else
            ss = "en-US"
        End If
        UICulture = ss
        Culture = ss
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture, so
        ' number and date formatting still work.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(ss)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(ss)

        MyBase.InitializeCulture()
    End Sub

    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        If Session("DA") = "VIC" Then
            ' With a card range, where start and end differ, no redirect happens and the user
            ' stays on this page.
            If Session("StartCardNo") = Session("EndCardNo") Then
                Response.Redirect("~/Card/VisitorView.aspx")
            End If
        Else
            If Session("DA") = "CIC" Then
                If Session("StartCardNo").ToString() = Session("EndCardNo").ToString() Then
                    Response.Redirect("~/Card/CardUserView.aspx")
                End If
            Else
                If Session("DA") = "CITC" Then
                    ' If reading "DA222" throws, the catch still sends the user to the temporary
                    ' card view.
                    Try
                        If Session("DA222") = "CITC" Then
                            Response.Redirect("~/Card/TemporaryCardView.aspx")
                        End If
                    Catch ex As Exception
                        Response.Redirect("~/Card/TemporaryCardView.aspx")
                    End Try
                Else
                    Response.Redirect("~/Main.aspx")
                End If
            End If
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not Page.IsPostBack Then
                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                End If
            End If
        Catch ex As Exception
        End Try
        ' Binding runs on postbacks too, so paging, grouping and export still have the session
        ' table. On failure the message goes to session "Error" for the info page.
        Try
            BindGrid()
        Catch exp As Exception
            Session("Error") = exp.Message.ToString()
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    Sub BindGrid()
        Dim table As DataTable = Session("DResult")
        DataGrid.DataSource = table
        DataGrid.DataBind()
    End Sub

    Protected Sub ButtonExpPdf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonExpPdf.Click
        ' Both exports write a file named "DownloadStatus" straight to the response.
        ExpGrid.WritePdfToResponse("DownloadStatus")
    End Sub
    Protected Sub buttonExpXls_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonExpXls.Click
        ExpGrid.WriteXlsToResponse("DownloadStatus")
    End Sub
End Class
