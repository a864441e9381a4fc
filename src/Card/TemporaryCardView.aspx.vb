' Shows the temporary card records in a DevExpress grid, with its language taken from the session
' value "DL". InitializeCulture sets the thread culture before the page loads. Page_Load
' translates the grid captions on the first request only, and then rebinds the grid on every
' request. The Add, Edit and Delete buttons store the chosen action and the focused row's values
' in session keys, then redirect to another page that reads them. The export buttons send the grid
' to the response as PDF or XLS.
Imports System.Web.UI

Imports devexpress.web
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Globalization

Public Class TemporaryCardView
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents lblError As System.Web.UI.WebControls.Label
    Protected WithEvents buttonAdd As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents buttonEdit As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents buttonDelete As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents MenuPrint As DevExpress.Web.ASPxMenu.ASPxMenu
    Protected WithEvents ButtonExpPdf As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents buttonExpXls As DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents DataGrid As DevExpress.Web.ASPxGridView.ASPxGridView
    Protected WithEvents ASPxRoundPanelBody As DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel
    Protected WithEvents ExpGrid As DevExpress.Web.ASPxGridView.Export.ASPxGridViewExporter

    ''' <summary>
    ''' Runs before Load. If "DL" is missing, it equals Nothing, which VB treats as equal to "", so
    ''' the culture falls back to en-US. CreateSpecificCulture is used for the formatting culture,
    ''' so a neutral name such as "pt" still yields a specific culture.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim theCulture As String
        If Not Session("DL") = "" Then
            theCulture = Session("DL").ToString
        Else
            theCulture = "en-US"
        End If
        UICulture = theCulture
        Culture = theCulture
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(theCulture)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(theCulture)
        MyBase.InitializeCulture()
    End Sub

    ''''''''''''''''''''''''''''''''''''' databind the grid '''''''''''''''''''''''''''''''''''''
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Only the caption translation is wrapped, and any exception there is ignored. BindGrid
        ' sits outside the Try, so a database failure is not caught here.
        Try

            If Not Page.IsPostBack Then

                ' Any culture other than pt-BR or es-ES keeps the captions from the markup.
                If Session("DL") = "pt-BR" Then
                    Me.DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    Me.DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    Me.DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"

                    Me.DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"

                    ' Columns are addressed by position, so the indexes 1 to 6 must match the
                    ' column order in the markup. Column 0 is left unchanged.
                    Me.DataGrid.Columns(1).Caption = "Nome do Usuario"
                    Me.DataGrid.Columns(2).Caption = "Doc./RG Nr."
                    Me.DataGrid.Columns(3).Caption = "Departamento"
                    Me.DataGrid.Columns(4).Caption = "Nr do Cartao Permanente do Usuario"
                    Me.DataGrid.Columns(5).Caption = "Nr do Cartao Provisorio"
                    Me.DataGrid.Columns(6).Caption = "Data de Expiracao"

                ElseIf Session("DL") = "es-ES" Then

                    Me.DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    Me.DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    Me.DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"

                    Me.DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"

                    Me.DataGrid.Columns(1).Caption = "Personal Nombre"
                    Me.DataGrid.Columns(2).Caption = "ID./Pasaporte Nro."
                    Me.DataGrid.Columns(3).Caption = "Departamento"
                    Me.DataGrid.Columns(4).Caption = "Tarjeta original"
                    Me.DataGrid.Columns(5).Caption = "Nro. Tarjeta Temporaria"
                    Me.DataGrid.Columns(6).Caption = "Fecha de Vencimiento"

                End If
            End If
        Catch ex As Exception
        End Try
        ''' Call Bind Grid
        BindGrid()
    End Sub


    ''' <summary>
    ''' Queries the whole tblTempCard table on every request, including postbacks. Because Load runs
    ''' before the click handlers, FocusedRowIndex and GetRowValues read from freshly bound data.
    ''' Fill opens and closes the connection itself.
    ''' </summary>
    Sub BindGrid()

        Dim conn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim adpt As New SqlDataAdapter("select * from tblTempCard", conn)
        Dim ds As New DataSet()
        adpt.Fill(ds, "tmprCard")
        Me.DataGrid.DataSource = ds
        DataGrid.DataBind()

    End Sub

#Region " Subs : Buttons "


    Protected Sub buttonAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonAdd.Click
        ''' set property text to flag the action '''
        Session("DAction") = "Add"
        Response.Redirect("TemporaryCardEdit.aspx")
    End Sub

    Protected Sub buttonEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonEdit.Click

        ' -1 means the grid has no focused row, for example when the table is empty.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record can be edited."
            Exit Sub
        End If

        ''' set property text to flag the action '''
        Session("DAction") = "Edit"

        ' Both keys come from the same focused row. The edit page uses them to find the record.
        Session("TempCardID") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString()
        Session("TempCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TempCardNo").ToString()

        ' Redirect ends this response, so nothing after it runs.
        Response.Redirect("TemporaryCardEdit.aspx")
    End Sub

    Protected Sub buttonDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonDelete.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected."
            Exit Sub
        End If

        ' Nothing is deleted here. The row's card numbers, ID and expiry date are stored for the
        ' download status page. The expiry date is stored as its raw value, not as a string.
        Session("OriCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "OriCardNo").ToString()
        Session("TempCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TempCardNo").ToString()
        Session("TempCardID") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString()
        Session("TempExpiryDate") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ExpiryDate")
        ''reset groupby variable

        Session("GroupBy") = ""
        ' "CDTC" is written to both DA and DA222 to tell the download status page which action to
        ' perform.
        Session("DA") = "CDTC"
        Session("DA222") = "CDTC"
        Response.Redirect("~/Download/DownloadStatus.aspx")
    End Sub


#End Region
    Protected Sub ButtonExpPdf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonExpPdf.Click
        ' The exporter writes the grid's current data straight to the response as a file named
        ' "Temporary Card List".
        ExpGrid.WritePdfToResponse("Temporary Card List")
    End Sub
    Protected Sub buttonExpXls_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonExpXls.Click
        ExpGrid.WriteXlsToResponse("Temporary Card List")
    End Sub

End Class
