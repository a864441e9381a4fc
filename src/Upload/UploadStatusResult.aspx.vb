' Displays upload results kept in session state. A main grid is always bound from
' Session("DResult"), and Session("DA") decides whether one extra grid shows the Session("DPoint")
' table. The page culture comes from Session("DL"), and pt-BR also gets Portuguese grid texts on
' first load. Binding errors are stored in Session("Error") and the user is redirected to
' info.aspx.
Imports System.Data
Imports System.Math
Imports System.Web.Security.Membership
Imports System.Web.Security.FormsAuthentication
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Web
Imports System.Web.Configuration
Imports DevExpress.Web.ASPxGridView
Imports System.Security.Cryptography
Imports System.Data.SqlClient

Partial Public Class UploadStatusResult
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Runs before Load, so the culture set here governs how bound values are formatted; a missing
    ''' or empty DL value falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim culture As String
        If (Session("DL") <> "") Then
            culture = Session("DL").ToString
        Else
            culture = "en-US"
        End If
        Me.UICulture = culture
        Me.Culture = culture
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture, which
        ' number and date formatting need.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(culture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
        MyBase.InitializeCulture()
    End Sub
    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDelete.Click


        ' Only navigates back to the main page and leaves the session tables as they are.
        Response.Redirect("~/Main.aspx")

    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            If Not Page.IsPostBack Then
                If Session("DL") = "pt-BR" Then

                    ' In the pager summary, {0} is the current page, {1} the page count and {2}
                    ' the item count.
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} (" & "{2} itens)"


                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"


                End If
            End If
        Catch ex As Exception

        End Try

        ' Binding runs on every request, postbacks included, and a missing DA value makes ToString
        ' throw, which sends the user to info.aspx.
        Try
            BindGrid()
            If Session("DA").ToString = "AP" Then

                DataGrid2.Visible = True



                Dim dTable2 As DataTable
                dTable2 = Session("DPoint")

                DataGrid2.DataSource = dTable2
                DataGrid2.DataBind()
            ElseIf Session("DA").ToString = "IOInputConfig" Then
                DataGridIOInput.Visible = True
                BindGrid2()
            ElseIf Session("DA").ToString = "IOOutputConfig" Then
                DataGridIOOutput.Visible = True
                BindGrid3()
            Else
                ' Any DA value other than the three handled ones hides only DataGrid2.
                DataGrid2.Visible = False
            End If
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try

    End Sub


    Sub BindGrid()

        Dim dTable As DataTable
        dTable = Session("DResult")

        DataGrid.DataSource = dTable
        DataGrid.DataBind()

    End Sub
    ''' <summary>
    ''' BindGrid2 and BindGrid3 read the same DPoint table as the AP branch.
    ''' </summary>
    Sub BindGrid2()
        Dim dTable2 As DataTable
        dTable2 = Session("DPoint")

        DataGridIOInput.DataSource = dTable2
        DataGridIOInput.DataBind()
    End Sub
    Sub BindGrid3()

        Dim dTable2 As DataTable
        dTable2 = Session("DPoint")


        DataGridIOOutput.DataSource = dTable2
        DataGridIOOutput.DataBind()
    End Sub


    Protected Sub ButtonExpPdf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonExpPdf.Click
        ' "UploadStatus" is the name given to the exported file.
        ExpGrid.WritePdfToResponse("UploadStatus")
    End Sub

    Protected Sub buttonExpXls_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonExpXls.Click
        ExpGrid.WriteXlsToResponse("UploadStatus")
    End Sub
End Class
