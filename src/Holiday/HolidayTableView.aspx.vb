' Shows every row of the Holiday table in a grid whose captions follow the session language, and
' lets the user add, edit or delete holidays. Each button first checks the session Role against
' the "HolidayList" rights through Utility.CheckAccess and redirects to the access page when
' refused. Add and edit pass their intent through session values to EditHoliday.aspx. Delete is a
' two-step flow: one button shows a popup, and the popup's button audits and deletes the focused
' row, then asks whether to go on to the Download page.
Imports System.Web.UI.WebControls
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.UI
Imports System.Web.Mail
Imports System.Web.UI.WebControls.WebControl

Partial Public Class HolidayTableView
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' This runs before controls are built, so the culture chosen here governs resource lookups and
    ''' formatting for the whole request. A missing session "DL" compares equal to "" in VB, so it
    ''' falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim Cult As String
        If Session("DL") <> "" Then
            Cult = Session("DL").ToString
        Else
            Cult = "en-US"
        End If
        UICulture = Cult           'sets code that handles resource lookups to the specified culture
        Culture = Cult
        ' CreateSpecificCulture yields a specific culture even from a neutral name, so number and
        ' date formatting always have a region.
        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Cult)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Cult)
        MyBase.InitializeCulture()

    End Sub

    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Grid captions are set only on first load, and only for pt-BR and es-ES; other
            ' languages keep the grid defaults. Errors here are ignored so binding still happens.
            If Not Page.IsPostBack Then
                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsText.EmptyDataRow = "Nenhum dado a ser exibido"
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} de {1} ({2} itens)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                ElseIf Session("DL") = "es-ES" Then
                    DataGrid.SettingsText.EmptyDataRow = "No hay datos"
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                End If
            End If
        Catch ex As Exception

        End Try

        ' Binding runs on every request, postbacks included, and Page_Load runs before the click
        ' handlers, so their FocusedRowIndex reads work on freshly bound rows. On failure the
        ' message goes to Session("Error") for the info page.
        Try
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    ''' <summary>
    ''' Loads all rows into a DataSet table named "Holiday". Fill opens and closes a closed
    ''' connection by itself, so the final Close only matters if the connection was left open.
    ''' </summary>
    Sub BindGrid()
        Dim myConnection2 As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim sSql As String = "select * from Holiday"
        Dim myDataAdapter As New SqlClient.SqlDataAdapter(sSql, myConnection2)
        Dim myDataSet1 As New DataSet
        myDataAdapter.Fill(myDataSet1, "Holiday")
        DataGrid.DataSource = myDataSet1
        DataGrid.DataBind()
        myConnection2.Close()

    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        Dim allowed As Boolean = False
        Try
            Dim utilx As New Utility
            ' If CheckAccess throws, for example because Session("Role") is missing, allowed stays
            ' False and the user is redirected.
            allowed = utilx.CheckAccess(Session("Role").ToString, "HolidayList", "Edit")
        Catch ex As Exception

        End Try
        If Not allowed Then
            ' Redirect ends the response, so nothing below runs for a refused user.
            Response.Redirect("~/SystemAccessInfo.aspx")
        End If

        ' A FocusedRowIndex of -1 means no row is focused, so a localized message is shown
        ' instead.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String4").ToString
            Exit Sub
        End If
        Session("HolidayAction") = "Edit"
        ' Hands the focused row's HolNo and the "Edit" action to EditHoliday.aspx through the
        ' session.
        Session("HolNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "HolNo").ToString
        Response.Redirect("EditHoliday.aspx")
    End Sub

    Protected Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Dim allowed As Boolean = False
        Try
            Dim utilx As New Utility
            allowed = utilx.CheckAccess(Session("Role").ToString, "HolidayList", "Add")
        Catch ex As Exception

        End Try
        If Not allowed Then
            Response.Redirect("~/SystemAccessInfo.aspx")
        End If


        ' Only the action is set here; any earlier Session("HolNo") is left as it was.
        Session("HolidayAction") = "Add"
        Response.Redirect("EditHoliday.aspx")


    End Sub

    Protected Sub BtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        Dim allowed As Boolean = False
        Try
            Dim utilx As New Utility
            allowed = utilx.CheckAccess(Session("Role").ToString, "HolidayList", "Delete")
        Catch ex As Exception

        End Try
        If Not allowed Then
            Response.Redirect("~/SystemAccessInfo.aspx")
        End If

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String5").ToString
            Exit Sub
        End If
        ' Deletion happens in ASPxButton1_Click on a later postback, which is why that handler
        ' repeats the access and selection checks.
        Popup.ShowOnPageLoad = True
    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        ' Hides the popup first so it doesn't show again on the page this postback returns.
        Popup.ShowOnPageLoad = False
        Dim allowed As Boolean = False
        Try
            Dim checker As New Utility
            allowed = checker.CheckAccess(Session("Role").ToString, "HolidayList", "Delete")
        Catch ex As Exception

        End Try
        If Not allowed Then
            Response.Redirect("~/SystemAccessInfo.aspx")
        End If
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String5").ToString
            Exit Sub
        End If

        Dim utilx As New Utility

        ' The audit entry is written before the delete. The HolNo is formatted to at least two
        ' digits, for example 7 becomes "07".
        utilx.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Holiday", "Holiday Management", "Delete Holiday No : " & Format(Val(DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "HolNo").ToString), "00"))
        utilx = Nothing

        Dim cmd As System.Data.SqlClient.SqlCommand
        Dim CmdString As String
        ' CmdString holds the HolNo value, which is passed as a parameter rather than joined into
        ' the SQL.
        CmdString = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "HolNo").ToString
        Session("DAction") = ""
        Dim cnx As System.Data.SqlClient.SqlConnection

        cnx = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        cnx.Open()
        Try
            cmd = New SqlClient.SqlCommand("Delete From Holiday Where HolNo=@HolNo", cnx)
            cmd.Parameters.AddWithValue("@HolNo", CmdString)
            cmd.ExecuteNonQuery()
        Finally
            ' Finally closes the connection even when the delete throws.
            cnx.Close()
        End Try


        ' The raw script asks whether to remove the holiday from the controller. Yes opens the
        ' Download page with DA=Holiday, and No reloads this view.
        Dim strScript As String = ""
        strScript = "<script>"
        strScript += "var answer = confirm('Delete this holiday from controller ?');"
        strScript += " if (answer){"
        strScript += "   window.location = '../Download/Download.aspx?DA=Holiday';"
        strScript += " }"
        strScript += " else{"
        strScript += "   window.location = 'HolidayTableView.aspx';"
        strScript += " }"
        strScript += "</script>"
        Response.Write(strScript)
    End Sub

End Class
