' Lists the work-time configuration rows of Systemtbl in a grid and sends the user to
' WorkTimeEdit.aspx to add or edit one, passing the mode in SysAction and the row's SystemID in
' SysID. Deletion goes through a popup: the Delete button only shows it, and the popup's button
' writes an audit entry, refuses SystemID 1 as the default configuration, and otherwise deletes
' the row and reloads the page. The culture taken from session key DL is applied before Load and
' chooses the grid's translated texts.
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class WorkTimeView
    Inherits System.Web.UI.Page


    Protected Overrides Sub InitializeCulture()
        ' An unset DL compares equal to the empty string here, so a new session uses en-US for
        ' both formatting and resource lookup.
        If (Not Session("DL") = "") Then
            Me.UICulture = Session("DL").ToString
            Me.Culture = Session("DL").ToString
            Threading.Thread.CurrentThread.CurrentCulture = _
                System.Globalization.CultureInfo.CreateSpecificCulture(Session("DL").ToString)
            Threading.Thread.CurrentThread.CurrentUICulture = New _
                System.Globalization.CultureInfo(Session("DL").ToString)
        Else
            Me.UICulture = "en-US"
            Me.Culture = "en-US"
            Threading.Thread.CurrentThread.CurrentCulture = _
                System.Globalization.CultureInfo.CreateSpecificCulture("en-US")
            Threading.Thread.CurrentThread.CurrentUICulture = New _
                System.Globalization.CultureInfo("en-US")
        End If
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Translated grid texts are applied only on the first request and only for pt-BR or
            ' es-ES.
            If Me.Page.IsPostBack = False Then
                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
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

        Try
            ' Rebinding on every request, postbacks included, gives the click handlers a populated
            ' grid to read the focused row from; errors are reported on info.aspx via the Error
            ' session key.
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    Sub BindGrid()
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim da As New SqlDataAdapter("select * from Systemtbl", conn)

        Dim ds As New DataSet()
        ' Fill opens and closes the connection on its own when it is passed a closed one.
        da.Fill(ds, "Systemtbl")
        DataGrid.DataSource = ds
        DataGrid.DataBind()
        conn.Close()

    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        ' A FocusedRowIndex of -1 means no row has focus, as happens with an empty grid.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record can be edited."
        Else
            Session("SysAction") = "Edit"
            ' The focused row's key travels to the edit page in SysID, alongside the Edit mode in
            ' SysAction.
            Session("SysID") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "SystemID").ToString
            Response.Redirect("WorkTimeEdit.aspx")
        End If

    End Sub

    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Session("SysAction") = "Add"
        Response.Redirect("WorkTimeEdit.aspx")
    End Sub

    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
        Else
            ' Only the confirmation popup is shown; the actual delete waits for ASPxButton1_Click.
            Popup.ShowOnPageLoad = True

        End If

    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Dim DelID As String
        Dim cmd As SqlCommand
        Dim conn As SqlConnection

        Popup.ShowOnPageLoad = False
        ' Focus is re-checked because confirming is a separate postback from the one that opened
        ' the popup.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
        Else
            '*********************** Audit Trail ************************
            Dim AT As New Utility
            ' The audit text uses the row's Systemtbl_01 value and is written before the SystemID
            ' 1 check, so a refused attempt on the default row is still recorded.
            AT.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Time Attendance", "System Work Time", "Delete Work Time : " & DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Systemtbl_01").ToString)
            AT = Nothing
            '************************************************************

            DelID = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "SystemID").ToString
            ' DelID is a string, so Visual Basic converts it to a number for this comparison; a
            ' SystemID of "1" matches and keeps the default row.
            If DelID = 1 Then
                lblError.Text = "* You are not allowed to delete the system default Work Time Configuration."
            Else
                ' The mode is cleared so a later visit to the edit page does not inherit an Add or
                ' Edit setting.
                Session("SysAction") = ""
                conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                conn.Open()
                cmd = New SqlCommand("Delete From Systemtbl Where SystemID=@ID", conn)
                cmd.Parameters.AddWithValue("@ID", DelID)
                Try
                    cmd.ExecuteNonQuery()
                Finally
                    conn.Close()
                End Try

                ' The redirect reloads the page so the grid no longer shows the deleted row.
                Response.Redirect("WorkTimeView.aspx")
            End If

        End If

    End Sub
End Class
