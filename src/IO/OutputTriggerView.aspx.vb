' Lists output trigger groups from tblIOOutputGroup in a DevExpress grid and lets the user add,
' edit or delete them. The display language comes from Session("DL"), which sets the thread
' culture and, on the first request, the translated texts for pt-BR or es-ES. Page_Load rebinds
' the grid on every request, so the click handlers read the focused row from freshly loaded data.
' Add and Edit pass a mode and, for Edit, the group number to OutputTriggerEdit.aspx through the
' session. Delete first shows a confirmation popup, and ASPxButton1 then removes the row and
' reloads the page.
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

Partial Class OutputTriggerView
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Runs before the controls are built, so the culture chosen here applies to the whole request.
    ''' A missing or empty Session("DL") compares equal to "" under VB rules, so the culture falls
    ''' back to en-US.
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

        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture, which
        ' number and date formatting needs; the UI culture takes the name as given.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(LANG)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(LANG)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' Translated texts are set only on the first request, not on postbacks. Any language
            ' other than pt-BR or es-ES keeps the texts from the markup, and an error here is
            ' swallowed so the grid still loads.
            If Not Page.IsPostBack = True Then
                If (Session("DL") = "pt-BR") Then
                    DataGrid.SettingsText.EmptyDataRow = "Nenhum dado a ser exibido"
                    DataGrid.Columns(1).Caption = "Grupo Gatilho de Saida Nr"
                    DataGrid.Columns(2).Caption = "Descricao"

                    'Botoes
                    BtnEdit.Text = "Editar"
                    BtnDelete.Text = "Apagar"
                    BtnAdd.Text = "Adicionar"

                    Label1.Text = "Tem certeza que deseja excluir este grupo de disparo de saída?"

                ElseIf Session("DL") = "es-ES" Then
                    DataGrid.SettingsText.EmptyDataRow = "No hay datos"
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"

                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aqui para agrupar por esa columna"
                    'Botones
                    BtnAdd.Text = "Adicionar"
                    BtnEdit.Text = "Editar"
                    BtnDelete.Text = "Borrar"

                    Label2.Text = "Grupo Gatillo de Salida"

                    DataGrid.Columns(1).Caption = "Grupo Gatillo de Salida"
                    DataGrid.Columns(2).Caption = "Descripción"

                    Label1.Text = "Está seguro de eliminar este grupo de disparo de salida?"

                End If

            End If
        Catch ex As Exception
            'Do nothing
        End Try
        ' A failure while loading data sends the user to the shared info page, with the message
        ' left in Session("Error").
        Try
            lblError.Text = ""
            BindGrid()

        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    ''' <summary>
    ''' Fill opens and closes the connection itself, so no explicit Open is needed. Edit and Delete
    ''' read the GroupNo field back from the focused row.
    ''' </summary>
    Public Sub BindGrid()
        Dim conn As SqlConnection, objCommand As SqlDataAdapter, ds As DataSet
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objCommand = New SqlDataAdapter("select GroupNo,Description from tblIOOutputGroup", conn)

        ds = New DataSet()

        objCommand.Fill(ds, "OTG")
        DataGrid.DataSource = ds
        DataGrid.DataBind()

    End Sub
    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        ' FocusedRowIndex is -1 when no row has focus, for example when the grid is empty.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
            Exit Sub
        Else
            ' This only shows the confirmation popup; ASPxButton1_Click deletes the row later.
            Popup.ShowOnPageLoad = True
        End If
    End Sub


    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        ' OutputTriggerEdit.aspx reads this mode from the session; for Add, no group number is
        ' stored.
        Session("OTGAction") = "Add"
        Response.Redirect("OutputTriggerEdit.aspx")
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record can be edited."
            Exit Sub
        Else
            Session("OTGAction") = "Edit"
            ' The key is stored as a string taken from the focused row, which reflects the
            ' rebinding that Page_Load did just before this handler.
            Session("OTGNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "GroupNo").ToString
            Response.Redirect("OutputTriggerEdit.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Focus is checked again on this postback instead of relying on the earlier check in
    ''' BtnDelete_Click.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Popup.ShowOnPageLoad = False
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
            Exit Sub

        Else
            Dim ID As String
            Dim myConn As SqlConnection
            Dim myCommand As SqlCommand
            ID = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "GroupNo").ToString
            ' Clears the mode flag shared with the edit page so that neither Add nor Edit stays
            ' set after a delete.
            Session("OTGAction") = ""

            myConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            myConn.Open()
            Try
                myCommand = New SqlCommand("Delete From tblIOOutputGroup Where GroupNo=@ID", myConn)
                ' The group number goes in as a command parameter and is not joined into the SQL
                ' text.
                myCommand.Parameters.AddWithValue("@ID", ID)
                myCommand.ExecuteNonQuery()
            Finally
                myConn.Close()
            End Try

            ' Redirecting to this page starts a fresh GET, so the grid is rebound without the
            ' deleted row and a browser refresh does not repeat the delete postback.
            Response.Redirect("OutputTriggerView.aspx")
        End If
    End Sub

End Class
