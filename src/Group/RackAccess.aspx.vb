' Shows every row of the RackAccess table in a DevExpress grid and lets the user add, edit or
' delete entries, localized by the language code held in Session("DL"). The culture is set before
' load, then each request rebinds the grid so the button handlers can read the focused row. Add
' and Edit pass their intent through Session("TSAction") and Session("TSNo") to
' RackAccessEdit.aspx. Delete is two-step: a confirmation popup, then the popup's OK handler
' writes an audit entry and removes the row. Rows whose LiftID is "00" or "01" cannot be edited or
' deleted.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Globalization
Imports System.Threading
Imports System.Web.UI.HtmlControls
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxGridView.Export

Partial Public Class RackAccess

    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        Dim Language As String
        ' A missing or empty Session("DL") compares equal to "" here, so the page falls back to
        ' en-US.
        If Not Session("DL") = "" Then
            Language = Session("DL").ToString()
        Else
            Language = "en-US"
        End If
        Me.UICulture = Language
        Me.Culture = Language
        ' CreateSpecificCulture maps a neutral name such as "pt" to a specific culture, so number
        ' and date formatting still works.
        Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Language)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(Language)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' Localized grid and popup texts are set only on the first GET; languages other than
            ' pt-BR and es-ES leave them unchanged, and any error here is ignored.
            If Not Page.IsPostBack Then
                If Session("DL") = "pt-BR" Then
                    Me.DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    Me.DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    Me.DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    Me.DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                    Label1.Text = "Tem certeza que deseja excluir este registro?"
                    ASPxButton1.Text = "OK"
                    ASPxButton2.Text = "Cancelar"

                ElseIf Session("DL") = "es-ES" Then
                    Me.DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    Me.DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    Me.DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    Me.DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                    Label1.Text = "¿Está seguro de eliminar este registro?"
                    ASPxButton1.Text = "OK"
                    ASPxButton2.Text = "Cancelar"

                End If
            End If
        Catch ex As Exception
        End Try

        ' The grid is rebound on every request, postbacks included, so FocusedRowIndex and
        ' GetRowValues in the click handlers read current data; a failure is stored in
        ' Session("Error") for info.aspx.
        Try
            lblError.Text = ""
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString()
            Response.Redirect("~/info.aspx")
        End Try
    End Sub
    ''' <summary>
    ''' Loads the whole table into a new DataSet; Fill opens and closes the connection itself.
    ''' </summary>
    Sub BindGrid()
        Dim cnTCRDB As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim cmdTCRDB As New SqlClient.SqlDataAdapter("select * from RackAccess", cnTCRDB)
        Dim ds As New DataSet
        cmdTCRDB.Fill(ds, "RackAccess")
        Me.DataGrid.DataSource = ds
        Me.DataGrid.DataBind()
    End Sub

    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDelete.Click
        ' A FocusedRowIndex of -1 means no row is focused.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = Me.GetLocalResourceObject("String4").ToString()
            Exit Sub
        End If

        ' Only opens the confirmation popup; the deletion itself happens in ASPxButton1_Click.
        Popup.ShowOnPageLoad = True
        Exit Sub


    End Sub

    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAdd.Click
        Session("TSAction") = "Add"
        Response.Redirect("RackAccessEdit.aspx")

    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = Me.GetLocalResourceObject("String3").ToString()
            Exit Sub
        End If
        ' The check compares the LiftID as text, so only the exact strings "00" and "01" are
        ' blocked.
        If DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString() = "00" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString() = "01" Then
            lblError.Text = Me.GetLocalResourceObject("String1").ToString()
            Exit Sub
        End If
        Session("TSAction") = "Edit"
        ' The edit page receives the row's LiftID through this session key; Add leaves it unset.
        Session("TSNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString()
        Response.Redirect("RackAccessEdit.aspx")

    End Sub

    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        Popup.ShowOnPageLoad = False
        Dim SQL As String
        Dim Conx As SqlConnection
        Dim CmdX As SqlCommand

        ' The checks are repeated because the confirm click is a separate postback and the focused
        ' row may have changed.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = Me.GetLocalResourceObject("String4").ToString()
            Exit Sub
        End If
        If DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString() = "00" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString() = "01" Then
            lblError.Text = Me.GetLocalResourceObject("String1").ToString()
            Exit Sub
        End If

        Dim MyUtility As New Utility
        ' The audit entry is written before the delete runs, so it is logged even if the delete
        ' fails; Format pads the ID to two digits, e.g. "5" becomes "05".
        MyUtility.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Group\Rack Access Level", "Group Rack Access", "Delete Rack Access ID : " & Format(Val(DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString()), "00"))
        MyUtility = Nothing

        ' The delete uses the raw LiftID text, not the padded form used in the audit message.
        SQL = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString()
        Session("DAction") = ""

        Conx = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            Conx.Open()
            CmdX = New SqlCommand("Delete From RackAccess Where LiftID=@LiftID", Conx)
            CmdX.Parameters.AddWithValue("@LiftID", SQL)
            CmdX.ExecuteNonQuery()
        Finally
            ' The connection is closed even when ExecuteNonQuery throws, and the exception then
            ' propagates.
            Conx.Close()
        End Try
        ' The redirect reloads the page so the grid no longer shows the deleted row.
        Response.Redirect("RackAccess.aspx")

    End Sub

    Protected Sub DataGrid_CustomColumnDisplayText(sender As Object, e As ASPxGridViewColumnDisplayTextEventArgs) Handles DataGrid.CustomColumnDisplayText
        Dim strLiftID As String

        ' Only the Descr column gets replaced text.
        If (e.Column.FieldName <> "Descr") Then
            Return
        End If

        Try
            ' In pt-BR and es-ES, the Descr cell of rows "00" and "01" shows fixed translated
            ' text; other rows, and zh-CN, keep the stored value, and errors are ignored.
            Select Case Session("DL")
                Case "pt-BR"
                    strLiftID = CStr(e.GetFieldValue("LiftID"))
                    If strLiftID = "00" Then
                        e.DisplayText = "Acesso Nao Permitido"
                    ElseIf strLiftID = "01" Then
                        e.DisplayText = "Acesso Livre 24 Hs"
                    End If

                Case "es-ES"
                    strLiftID = CStr(e.GetFieldValue("LiftID"))
                    If strLiftID = "00" Then
                        e.DisplayText = "Sin acceso del estantes"
                    ElseIf strLiftID = "01" Then
                        e.DisplayText = "Pleno acceso del estantes"
                    End If

                Case "zh-CN"

            End Select

        Catch ex As Exception
        End Try

    End Sub
End Class
