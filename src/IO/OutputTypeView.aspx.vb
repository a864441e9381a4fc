' Shows the rows of tblIOOutputType in a DevExpress grid and routes add, edit and delete actions
' for output types. Session("DL") sets the request culture, and on the first load it translates
' grid, pager and button texts into pt-BR or es-ES. The grid is refilled on every request before
' any click handler runs, so handlers look up OutputTypeID from the focused row of current data.
' Add and Edit pass their mode, and for Edit the type ID, to OutputTypeEdit.aspx through session
' keys. Delete is split into two steps: a popup is shown first, and ASPxButton1 then runs the
' delete and reloads.
Imports System.Data
Imports System.Data.OleDb
Imports System.Configuration
Imports System.Web.UI.Page
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports DevExpress.Web
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxPopupControl
Imports DevExpress.Web.ASPxEditors
Imports System.Threading
Imports System.Globalization

Partial Class OutputTypeView
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Culture must be set in this override, before controls load. A null or empty Session("DL")
    ''' compares equal to "" in VB, so en-US is then used.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim LANG As String
        If Not Session("DL") = "" Then
            LANG = Session("DL").ToString
        Else
            LANG = "en-US"
        End If
        Me.UICulture = LANG
        Me.Culture = LANG

        ' A neutral culture name cannot drive formatting, so CreateSpecificCulture maps it to a
        ' specific one; the UI culture keeps the name unchanged.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(LANG)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(LANG)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' Captions go to columns 1 and 3 by position, so reordering the grid's columns in the
            ' markup would put these captions on other columns. Any exception is ignored so that
            ' translation problems never block loading.
            If Not Page.IsPostBack = True Then
                If (Session("DL") = "pt-BR") Then
                    'Grid
                    Label2.Text = "Tipo de Saida"
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} de {1} ({2} itens)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                    DataGrid.SettingsText.EmptyDataRow = "Nenhum dado a ser exibido"

                    DataGrid.Columns(1).Caption = "ID Tipo de Saida"
                    DataGrid.Columns(3).Caption = "Descricao"

                    'Botoes
                    BtnAdd.Text = "Adicionar"
                    BtnEdit.Text = "Editar"
                    BtnDelete.Text = "Apagar"

                ElseIf Session("DL") = "es-ES" Then
                    DataGrid.SettingsText.EmptyDataRow = "No hay datos"
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aqui para agrupar por esa columna"

                    Label2.Text = "Tipo de salída"

                    DataGrid.Columns(1).Caption = " ID Tipo de Salida"
                    DataGrid.Columns(3).Caption = "Descripción"

                    'Botones
                    BtnAdd.Text = "Adicionar"
                    BtnEdit.Text = "Editar"
                    BtnDelete.Text = "Borrar"
                End If
            End If
        Catch ex As Exception
            'Do nothing
        End Try

        ' Any exception from loading the grid moves its message to Session("Error") and redirects
        ' to the shared info page.
        Try
            lblError.Text = ""
            BindGrid()

        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    Public Sub BindGrid()
        Dim conn As SqlConnection, objCommand As SqlDataAdapter, ds As DataSet
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ' All columns are selected, and the grid's columns decide what is shown. OutputTypeID must
        ' be among them because Edit and Delete read it by name.
        objCommand = New SqlDataAdapter("select * from tblIOOutputType", conn)
        ds = New DataSet()

        objCommand.Fill(ds, "OutputType")
        DataGrid.DataSource = ds
        DataGrid.DataBind()

    End Sub
    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        ' -1 means no row is focused, as happens when the table is empty.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
            Exit Sub
        Else
            ' The actual delete happens in ASPxButton1_Click after the user confirms in this
            ' popup.
            Popup.ShowOnPageLoad = True
        End If
    End Sub


    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        ' OutputTypeEdit.aspx takes its mode from this session key; no type ID is stored when
        ' adding.
        Session("OTAction") = "Add"
        Response.Redirect("OutputTypeEdit.aspx")
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record can be edited."
            Exit Sub
        Else
            Session("OTAction") = "Edit"
            ' The ID is read from the focused row after Page_Load has rebound the grid on this
            ' postback, then converted to a string for the edit page.
            Session("OTNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "OutputTypeID").ToString
            Response.Redirect("OutputTypeEdit.aspx")
        End If
    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        ' The popup is hidden first so that it does not reopen on the next render, whichever
        ' branch runs.
        Popup.ShowOnPageLoad = False
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
            Exit Sub

        Else
            Dim ID As String
            Dim myConn As SqlConnection
            Dim myCommand As SqlCommand
            ID = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "OutputTypeID").ToString
            ' Resets the mode key used by the edit page so that no Add or Edit state lingers after
            ' a delete.
            Session("OTAction") = ""

            myConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            myConn.Open()
            Try
                myCommand = New SqlCommand("Delete From tblIOOutputType Where OutputTypeID=@ID", myConn)
                ' The ID string is passed as a parameter, so SQL Server converts it to the
                ' column's type rather than the text being spliced into the query.
                myCommand.Parameters.AddWithValue("@ID", ID)
                myCommand.ExecuteNonQuery()
            Finally
                myConn.Close()
            End Try

            ' Redirecting reloads the page with a GET, which rebinds the grid without the deleted
            ' row and keeps a refresh from repeating the delete.
            Response.Redirect("OutputTypeView.aspx")
        End If
    End Sub

End Class
