Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Security.AntiXss
Imports System.Threading
Imports System.Configuration
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors


''' <summary>
''' Lists the rows of Table11 in a DevExpress grid and routes adding, editing and deleting them. The
''' grid is rebound on every request, so the button handlers read FocusedRowIndex against current
''' data. Add and Edit hand off to CamServerEdit.aspx through the Session keys CamAction and aID.
''' Deleting takes two steps: BtnDelete only shows Popup, and ASPxButton1 confirms. The confirmation
''' writes an audit entry, deletes the matching rows from table11 and table16, and reloads the page.
''' The UI culture comes from Session("DL") before the page loads.
''' </summary>
Public Class CamServerView

    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    '''<summary>
    '''Label2 control.
    '''</summary>
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''DataGrid control.
    '''</summary>
    Protected WithEvents DataGrid As Global.DevExpress.Web.ASPxGridView.ASPxGridView

    '''<summary>
    '''lblError control.
    '''</summary>
    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''BtnAdd control.
    '''</summary>
    Protected WithEvents BtnAdd As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''BtnEdit control.
    '''</summary>
    Protected WithEvents BtnEdit As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''BtnDelete control.
    '''</summary>
    Protected WithEvents BtnDelete As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''Label1 control.
    '''</summary>
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ASPxButton1 control.
    '''</summary>
    Protected WithEvents ASPxButton1 As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''ASPxButton2 control.
    '''</summary>
    Protected WithEvents ASPxButton2 As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''Panel1 control.
    '''</summary>
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel

    '''<summary>
    '''Popup control.
    '''</summary>
    Protected WithEvents Popup As Global.DevExpress.Web.ASPxPopupControl.ASPxPopupControl

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return Context.Profile
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

    ' set the language page based on user selection

    Protected Overrides Sub InitializeCulture()
        Dim sLanguage As String
        ' VB string comparison treats Nothing as equal to "", so a missing DL session value also
        ' falls back to en-US.
        If Not Session("DL") = "" Then
            sLanguage = Session("DL").ToString()
        Else
            sLanguage = "en-US"
        End If
        Me.UICulture = sLanguage
        Me.Culture = sLanguage
        ' CreateSpecificCulture turns a neutral name such as "es" into a specific culture, which
        ' formatting on the thread needs.
        Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(sLanguage)
        Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(sLanguage)

        ' The base call runs after the culture properties are set, so resource lookups on this
        ' page use the chosen language.
        MyBase.InitializeCulture()
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Pager and group-panel captions are set only on the first request. Any DL value other
            ' than pt-BR or es-ES, including en-US, keeps the grid's defaults.
            If Not Page.IsPostBack Then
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

        ' Binding runs on postbacks too, because the click handlers read focused-row values from
        ' the bound grid. On failure, the message goes to Session("Error") for info.aspx.
        Try
            BindGrid()
        Catch ex As System.Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try

    End Sub

    ''' <summary>
    ''' Fill opens the closed connection itself and closes it again. The grid binds to the DataSet,
    ''' whose only table is named CamServer.
    ''' </summary>
    Sub BindGrid()
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim adapter As New SqlDataAdapter("select * from Table11", conn)
        Dim dst As New DataSet
        adapter.Fill(dst, "CamServer")
        DataGrid.DataSource = dst
        DataGrid.DataBind()
        conn.Close()
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        ' A FocusedRowIndex of -1 means no row is focused, so a localized message is shown instead
        ' of leaving the page.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = Me.GetLocalResourceObject("String1").ToString
            Exit Sub
        End If

        Session("CamAction") = "Edit"
        ' Table11_01 is the row key. The edit page receives it as a string in Session("aID").
        Session("aID") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Table11_01").ToString
        Response.Redirect("CamServerEdit.aspx")
    End Sub

    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Session("CamAction") = "Add"
        Response.Redirect("CamServerEdit.aspx")
    End Sub

    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = Me.GetLocalResourceObject("String2").ToString
            Exit Sub
        End If

        ' Nothing is deleted here. The popup is only rendered open, and the delete waits for
        ' ASPxButton1_Click.
        Popup.ShowOnPageLoad = True
    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        ' The popup is hidden first, so it does not reopen after this postback. The focus check is
        ' repeated because the confirm postback can arrive with no focused row.
        Popup.ShowOnPageLoad = False

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = Me.GetLocalResourceObject("String2").ToString
            Exit Sub
        End If

        Dim util As New Utility
        ' The audit entry is written before the delete and records the host, the user and the
        ' Table11_01 value. Session("Username") must be set, or ToString throws.
        util.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Camera Server", "Camera Server Management", "Delete Cam Server : " & DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Table11_01").ToString)
        util = Nothing

        Dim id As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Table11_01").ToString
        Session("CamAction") = ""

        Dim sConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sConn.Open()
        Try
        ' Both statements delete by the same id. The table16 rows are matched on Table16_01
        ' against the deleted server's Table11_01.
        Dim cmd1 As New SqlCommand("Delete From table11 Where Table11_01=@ID", sConn)
        cmd1.Parameters.AddWithValue("@ID", id)
        cmd1.ExecuteNonQuery()

        Dim cmd As New SqlCommand("Delete From table16 Where Table16_01=@ID", sConn)
        cmd.Parameters.AddWithValue("@ID", id)
        cmd.ExecuteNonQuery()

        Finally
            ' The connection is closed even when a delete throws; the exception still propagates
            ' to the caller.
            sConn.Close()
        End Try

        ' Redirecting reloads the page with a fresh grid and no popup.
        Response.Redirect("CamServerView.aspx")
    End Sub


    Protected Sub DataGrid_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.Web.ASPxGridView.ASPxGridViewColumnDisplayTextEventArgs) Handles DataGrid.CustomColumnDisplayText
        ' Only the "No" column is rewritten. It shows the 1-based visible row position, so visible
        ' row 0 displays "1".
        If e.Column.FieldName <> "No" Then
            Exit Sub
        End If
        Try
            e.DisplayText = CStr(e.VisibleRowIndex + 1)
        Catch ex As Exception

        End Try
    End Sub

End Class
