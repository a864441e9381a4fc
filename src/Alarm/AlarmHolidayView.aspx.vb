' Lists every row of the AlarmHoliday table in a DevExpress grid and routes add, edit and delete
' actions from it. The culture comes from the session value DL and falls back to en-US. That value
' also selects the pager and group panel texts on first load. Add and edit hand off to
' EditAlarmHoliday.aspx through the HolidayAction and HolNo session keys. Delete first opens a
' confirmation popup, whose button removes the row and reloads this page.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Configuration
Imports System.Data.SqlClient
Imports DevExpress.Web

Partial Public Class AlarmHolidayView
    Inherits System.Web.UI.Page
    Protected Overrides Sub InitializeCulture()
        Dim CultureName As String
        ' A missing DL compares equal to the empty string in VB, so it also falls back to en-US.
        If Session("DL") <> "" Then
            CultureName = Session("DL").ToString()
        Else
            CultureName = "en-US"
        End If
        Me.UICulture = CultureName
        Me.Culture = CultureName
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture that can
        ' format numbers and dates.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(CultureName)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(CultureName)
        MyBase.InitializeCulture()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try


            If Not Page.IsPostBack Then

                ' Only pt-BR and es-ES get their own pager texts; every other culture keeps the
                ' grid's defaults.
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
        Catch kk As Exception

        End Try
        ' The grid is rebound on every request, postbacks included; any failure puts the message
        ' in session and redirects to info.aspx.
        Try
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString()
            Response.Redirect("~/info.aspx")


        End Try
    End Sub
    Public Sub BindGrid()

        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        ' Edit and delete later read the HolNo column from these rows.
        Dim da As New SqlDataAdapter("select * from AlarmHoliday", conn)
        Dim ds As New DataSet()
        da.Fill(ds, "Holiday")
        DataGrid.DataSource = ds
        DataGrid.DataBind()


    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        ' FocusedRowIndex is -1 when no row is focused, so a localized message is shown instead.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String2").ToString
            Exit Sub
        Else
            Session("HolidayAction") = "Edit"
            Session("HolNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "HolNo").ToString()
            Response.Redirect("EditAlarmHoliday.aspx")


        End If
    End Sub

    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAdd.Click
        Session("HolidayAction") = "Add"
        Response.Redirect("EditAlarmHoliday.aspx")
    End Sub

    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDelete.Click

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String3").ToString
            Exit Sub
        Else
            ' Only opens the confirmation popup; the row is removed in ASPxButton1_Click.
            Popup.ShowOnPageLoad = True
        End If

    End Sub
    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click

        ' The popup is hidden before the check, and the focused row is checked again before
        ' deleting.
        Popup.ShowOnPageLoad = False

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String3").ToString
            Exit Sub
        End If

        Dim MyDeleteCmd As SqlCommand

        Dim MyDBConn As SqlConnection

        Dim HolNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "HolNo").ToString()
        Session("DAction") = ""

        MyDBConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        MyDBConn.Open()
        Try
            MyDeleteCmd = New SqlCommand("Delete From AlarmHoliday Where HolNo=@HolNo", MyDBConn)
            MyDeleteCmd.Parameters.AddWithValue("@HolNo", HolNo)

            MyDeleteCmd.ExecuteNonQuery()
        Finally
            ' Finally closes the connection even when the delete throws; the exception still
            ' propagates.
            MyDBConn.Close()
        End Try

        ' Redirecting reloads the page, so the grid is rebuilt from the table without the deleted
        ' row.
        Response.Redirect("AlarmHolidayView.aspx")



    End Sub


End Class
