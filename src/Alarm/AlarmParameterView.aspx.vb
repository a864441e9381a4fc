' Lists every AlarmParameters row in a grid, localizes the grid's pager and group-panel text, and
' sends add and edit requests to EditAlarmParameter.aspx using session keys. The culture comes
' from Session("DL") before the page loads. Page_Load rebinds the grid on every request, ahead of
' the button handlers that read the focused row. Deleting takes two steps: BtnDelete shows a
' confirmation popup, and ASPxButton1 then removes the focused controller's rows from three tables
' and reloads the page.
#Region "Option and Imports"
Option Explicit On
Imports System.Configuration
Imports System.Data.Sql
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports DevExpress.Web
Imports System.Web.UI
#End Region

Partial Public Class AlarmParameterView
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        Dim culture As String
        ' A missing session key also compares equal to "" here, so the culture falls back to
        ' en-US.
        If Not (Session("DL") = "") Then
            culture = Session("DL").ToString
        Else
            culture = "en-US"
        End If
        UICulture = culture
        Me.Culture = culture
        ' CreateSpecificCulture also accepts a neutral name such as "pt" and returns a specific
        ' culture for formatting, while the UI culture uses the name unchanged.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(culture)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(culture)
        MyBase.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Page.IsPostBack = False Then
                ' Only pt-BR and es-ES get translated grid texts, and only on the first request;
                ' any other language keeps the grid defaults.
                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                ElseIf Session("DL") = "es-ES" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                End If
            End If
        Catch ex As Exception
        End Try

        ' Any failure while binding stores its message in the session and sends the user to
        ' info.aspx.
        Try
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString()
            Response.Redirect("~/info.aspx")
        End Try

    End Sub

    Sub BindGrid()
        Dim SQLC As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim SQLDA As New SqlDataAdapter("select * from AlarmParameters", SQLC)
        Dim DS As New DataSet

        SQLDA.Fill(DS, "AP")
        DataGrid.DataSource = DS
        DataGrid.DataBind()
    End Sub

    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAdd.Click
        Session("APAction") = "Add"
        Response.Redirect("EditAlarmParameter.aspx")
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        ' FocusedRowIndex is -1 when no row has focus, for example when the table is empty.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record can be edited."
        Else
            Session("APAction") = "Edit"
            ' The focused row's Controller value is the key that EditAlarmParameter.aspx receives
            ' through the session.
            Session("Controller") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Controller").ToString
            Response.Redirect("EditAlarmParameter.aspx")
        End If
    End Sub

    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDelete.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
        Else
            ' Nothing is deleted here; the delete happens only when the popup's confirm button
            ' posts back.
            Popup.ShowOnPageLoad = True
        End If
    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        Popup.ShowOnPageLoad = False
        ' The focused row is checked again on the confirming postback.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
        Else
            Dim ItemValue As String
            Dim SQLcommand As SqlCommand
            Dim SQLcommand2 As SqlCommand
            Dim SQLcommand3 As SqlCommand
            ItemValue = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Controller").ToString
            Session("APAction") = ""

            Dim SqlC As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            SqlC.Open()
            Try

            ' The three deletes share one open connection and run in order. An exception skips the
            ' remaining deletes, but Finally still closes the connection.
            SQLcommand = New SqlCommand("Delete From AlarmParameters Where Controller=@Controller", SqlC)
            SQLcommand.Parameters.AddWithValue("@Controller", ItemValue)
            SQLcommand.ExecuteNonQuery()
            SQLcommand.Dispose()

            SQLcommand2 = New SqlCommand("Delete From AlarmPoints Where Controller=@Controller", SqlC)
            SQLcommand2.Parameters.AddWithValue("@Controller", ItemValue)
            SQLcommand2.ExecuteNonQuery()
            SQLcommand2.Dispose()

            SQLcommand3 = New SqlCommand("Delete From ZonePlan Where Controller=@Controller", SqlC)
            SQLcommand3.Parameters.AddWithValue("@Controller", ItemValue)
            SQLcommand3.ExecuteNonQuery()
            SQLcommand3.Dispose()

            Finally
            SqlC.Close()
            End Try
            ' Redirecting to the same page rebinds the grid without the deleted controller.
            Response.Redirect("AlarmParameterView.aspx")
        End If
    End Sub
End Class
