' Shows every row of the temporary access level table in a grid and passes the chosen row to other
' pages through session values. InitializeCulture sets the thread culture from Session("DL")
' before the page loads. On the first request only, Page_Load replaces the captions with
' Portuguese or Spanish text; it then rebinds the grid on every request. The Add, Edit and Cancel
' buttons store a mode and the focused row's values in session and then redirect. The export
' buttons send the grid's contents to the response as PDF or XLS.
#Region "Imports"

Imports System.Configuration
Imports System.Data.SqlClient

#End Region

Public Class TemporaryCardAccessView
    Inherits System.Web.UI.Page

#Region "Page Culture"
    ''' <summary>
    ''' Runs before the controls are built, so the chosen culture affects the whole page. In VB, a
    ''' missing Session("DL") compares equal to "", so both a missing and an empty value fall back
    ''' to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()

        Dim cul As String
        If Not Session("DL") = "" Then
            cul = Session("DL").ToString
        Else
            cul = "en-US" 'Default Language
        End If

        UICulture = cul
        Culture = cul

        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture, which
        ' thread formatting can use.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(cul)

        'Specifies the current UI culture for the current thread.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(cul)

        MyBase.InitializeCulture()

    End Sub
#End Region

#Region "Page Load"


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' Captions are replaced only on the first request. Any language other than pt-BR or
            ' es-ES, including en-US, keeps the text from the markup.
            If Not Page.IsPostBack Then

                If (Session("DL") = "pt-BR") Then


                    Me.DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"


                    Me.DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    Me.DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"

                    Me.DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"


                    Me.ASPxRoundPanelBody.HeaderText = "Nivel de acceso temporário"
                    ' Columns are addressed by position (1 to 6), so reordering the grid's columns
                    ' in the markup would put these captions on the wrong columns.
                    Me.DataGrid.Columns(1).Caption = "Nome do Usuario"
                    Me.DataGrid.Columns(2).Caption = "Doc./RG Nr."
                    Me.DataGrid.Columns(3).Caption = "Departamento"
                    Me.DataGrid.Columns(4).Caption = "Nivel de acesso atual"
                    Me.DataGrid.Columns(5).Caption = "Nível de acesso temporário"
                    Me.DataGrid.Columns(6).Caption = "Data de Expiracao"

                    Me.buttonAdd.Text = "Nuevo acceso provisório"
                    Me.buttonEdit.Text = "Editar"
                    Me.buttonDelete.Text = "Cancelar nivel provisorio"

                ElseIf (Session("DL") = "es-ES") Then

                    Me.DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"

                    Me.DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    Me.DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"


                    Me.DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"

                    Me.ASPxRoundPanelBody.HeaderText = "Nivel de acceso temporal :: (Conceder acceso temporal a usuario de la tarjeta(existente) )"

                    Me.DataGrid.Columns(1).Caption = "Personal Nombre"
                    Me.DataGrid.Columns(2).Caption = "ID./Pasaporte Nro."
                    Me.DataGrid.Columns(3).Caption = "Departamento"
                    Me.DataGrid.Columns(4).Caption = "Nivel de acceso actual"
                    Me.DataGrid.Columns(5).Caption = "Nivel de acceso temporal"
                    Me.DataGrid.Columns(6).Caption = "Fecha de Vencimiento"

                    Me.buttonAdd.Text = "Nuevo acceso provisional"
                    Me.buttonEdit.Text = "Editar"
                    Me.buttonDelete.Text = "Cancelar nivel provisorio"

                End If

            End If

        Catch ex As Exception

        End Try


        ' Binding happens on every request, including postbacks, so the button handlers that run
        ' after Load read FocusedRowIndex and row values from loaded data.
        BindGrid()
    End Sub
#End Region

#Region "Bind Grid"

    ''' <summary>
    ''' Loads all rows and columns of tblTempAccessLevel into a DataSet table named "tmprCard". Fill
    ''' opens the closed connection itself and closes it again afterwards.
    ''' </summary>
    Sub BindGrid()
        Dim adapter As SqlDataAdapter
        Dim ds As DataSet
        Dim sql As String
        Dim conn As SqlConnection = New SqlConnection _
        (System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        sql = "select * from tblTempAccessLevel"
        adapter = New SqlDataAdapter(sql, conn)
        ds = New DataSet
        adapter.Fill(ds, "tmprCard")
        Me.DataGrid.DataSource = ds
        Me.DataGrid.DataBind()
    End Sub

#End Region

#Region "Buttons"

    Protected Sub buttonAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonAdd.Click
        ' DAction tells the edit page which mode to use. Add passes no row values.
        Session("DAction") = "Add"
        Response.Redirect("TemporaryCardAccessEdit.aspx")
    End Sub


    Protected Sub buttonEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonEdit.Click
        ' FocusedRowIndex is -1 when no row has focus, for example when the grid is empty.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record can be edited."
            Exit Sub
        End If
        Session("DAction") = "Edit"
        ' The row's TempAccessLevel value is stored under the key TempCardNo for the edit page.
        Session("TempCardID") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString()
        Session("TempCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TempAccessLevel").ToString()
        Response.Redirect("TemporaryCardAccessEdit.aspx")
    End Sub

    Protected Sub buttonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonDelete.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected."
            Exit Sub
        End If
        ' Nothing is deleted here. The row's values and the "CDTAC" action code are put in session
        ' for the download status page to read. ExpiryDate is stored as its raw value, not as a
        ' string.
        Session("OriCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "OriCardNo").ToString
        Session("TempAccessLevel") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TempAccessLevel").ToString
        Session("TempCardID") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString
        Session("TempExpiryDate") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ExpiryDate")
        Session("GroupBy") = ""
        Session("DA") = "CDTAC"
        Session("DA222") = "CDTAC"
        Response.Redirect("~/Download/DownloadStatus.aspx")
    End Sub

    Protected Sub ButtonExpPdf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonExpPdf.Click
        ' ExpGrid writes the export straight into the response under the given name.
        ExpGrid.WritePdfToResponse("Temporary Access Level List")

    End Sub

    Protected Sub buttonExpXls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonExpXls.Click
        ExpGrid.WriteXlsToResponse("Temporary Access Level List")
    End Sub


#End Region

End Class
