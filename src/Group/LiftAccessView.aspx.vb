' Lists every row of the LiftAccess table in a DevExpress grid and lets the user add, edit or
' delete one. The culture comes from Session("DL") before the controls load. Each load rebinds the
' grid from the database, and on the first request it also localizes the grid text for pt-BR and
' es-ES. Add and Edit hand their intent to EditLiftAccess.aspx through Session("TSAction"), and
' Edit also sets Session("TSNo"). Delete only opens a confirmation popup, and its ASPxButton1
' writes the audit entry, runs the DELETE and reloads the page. Rows with LiftID "00" or "01" are
' blocked from edit and delete, and they get localized Descr text.
Imports System.Web
Imports System.Web.HttpApplication
Imports System.Data.SqlClient
Imports System.Web.Security
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports System.Threading
Imports System.Globalization
Imports System.Configuration

Public Class LiftAccessView
    Inherits System.Web.UI.Page

    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DataGrid As Global.DevExpress.Web.ASPxGridView.ASPxGridView
    Protected WithEvents BtnAdd As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents BtnEdit As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents BtnDelete As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents ASPxRoundPanelBody As Global.DevExpress.Web.ASPxRoundPanel.ASPxRoundPanel
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ASPxButton1 As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents ASPxButton2 As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents Panel1 As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents Popup As Global.DevExpress.Web.ASPxPopupControl.ASPxPopupControl

    ''' <summary>
    ''' When Session("DL") is unset or empty, VB's comparison of Nothing with "" is true, so the
    ''' page falls back to en-US. Page and thread cultures are set together so resource lookups and
    ''' formatting agree.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim displayLanguage As String

        If Not Session("DL") = "" Then
            displayLanguage = Session("DL").ToString
        Else
            displayLanguage = "en-US"
        End If

        MyBase.UICulture = displayLanguage
        MyBase.Culture = displayLanguage
        ' CreateSpecificCulture turns a neutral name into a specific culture usable for number and
        ' date formatting, while the UI culture accepts the name as given.
        System.Threading.Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(displayLanguage)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(displayLanguage)

        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Localized pager text is set only on the first request, and other languages keep the grid
    ''' defaults. Errors in that block are swallowed.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not Page.IsPostBack Then
                If Session("DL") = "pt-BR" Then 'portuguese
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                ElseIf Session("DL") = "es-ES" Then 'spanish
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                End If
            End If
        Catch ex As Exception
        End Try

        ' The grid is rebound on every request, including postbacks, so the click handlers can
        ' read focused-row values. A failure stores the message in Session("Error") and redirects
        ' to info.aspx.
        Try
            lblError.Text = ""
            BindGrid()

        Catch exp As Exception
            Session("Error") = exp.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try

    End Sub

    ''' <summary>
    ''' Fill opens and closes the connection itself when it is closed, so no explicit Open is
    ''' needed. The grid binds to the DataSet's single "LiftAccess" table.
    ''' </summary>
    Sub BindGrid()
        Dim strConnString As String = ConfigurationManager.AppSettings("ConnStr")
        Dim conn As New SqlConnection(strConnString)
        Dim cmd As New SqlDataAdapter("select * from LiftAccess", conn)
        Dim ds As New DataSet
        cmd.Fill(ds, "LiftAccess")
        DataGrid.DataSource = ds
        DataGrid.DataBind()
    End Sub

    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDelete.Click
        ' A FocusedRowIndex of -1 means no row is focused, so the String4 resource message is
        ' shown instead.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String4").ToString
            Exit Sub
        End If

        ' Deletion does not happen here; it happens when the popup's ASPxButton1 is clicked.
        Popup.ShowOnPageLoad = True

    End Sub

    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAdd.Click
        Session("TSAction") = "Add"

        Response.Redirect("EditLiftAccess.aspx")
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String3").ToString
            Exit Sub
        End If

        ' IDs are compared as strings, so only the exact texts "00" and "01" are blocked, and a
        ' value such as "1" would pass.
        If DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString = "00" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString = "01" Then
            lblError.Text = GetLocalResourceObject("String1").ToString
            Exit Sub
        End If

        Session("TSAction") = "Edit"
        Session("TSNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString

        Response.Redirect("EditLiftAccess.aspx")
    End Sub

    ''' <summary>
    ''' The popup is hidden first so it stays closed on every exit path. The focus and reserved-ID
    ''' checks are repeated because the confirmation arrives as a separate postback.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        Dim sqlComm As SqlCommand
        Dim sqlConn As SqlConnection
        Dim LiftID_Temp As String
        Dim objUtility As Utility
        Popup.ShowOnPageLoad = False

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String4").ToString
            Exit Sub
        End If

        If DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString = "00" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString = "01" Then
            lblError.Text = GetLocalResourceObject("String1").ToString
            Exit Sub
        End If
        '------------------------------------------------------------------------------------------------
        'Audit Trial
        objUtility = New Utility
        ' The audit entry is written before the delete runs, so it is recorded even if the delete
        ' then fails. Format(Val(x), "00") pads to two digits, for example "7" becomes "07", while
        ' the DELETE uses the raw grid string.
        objUtility.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Group\Lift Access Level", "Group Lift Access", "Delete Lift Access ID : " & Format(Val(DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString), "00"))
        objUtility = Nothing
        '------------------------------------------------------------------------------------------------

        LiftID_Temp = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LiftID").ToString
        Session("DAction") = ""

        sqlConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        ' Finally closes the connection even if ExecuteNonQuery throws. With no Catch, that
        ' exception still propagates and the redirect below is skipped.
        Try
            sqlConn.Open()
            sqlComm = New SqlCommand("Delete From LiftAccess Where LiftID=@LiftID", sqlConn)
            sqlComm.Parameters.AddWithValue("@LiftID", LiftID_Temp)
            sqlComm.ExecuteNonQuery()
        Finally
            sqlConn.Close()
        End Try

        ' Redirecting to the same page reloads it so the grid no longer shows the deleted row.
        Response.Redirect("LiftAccessView.aspx")
    End Sub

    ''' <summary>
    ''' Only the Descr column of rows "00" and "01" is replaced, and only for pt-BR and es-ES. Other
    ''' rows and languages, including the empty zh-CN branch, show the stored Descr, and any error
    ''' is swallowed.
    ''' </summary>
    Protected Sub DataGrid_CustomColumnDisplayText(ByVal sender As Object, ByVal e As ASPxGridViewColumnDisplayTextEventArgs) Handles DataGrid.CustomColumnDisplayText

        If e.Column.FieldName = "Descr" Then

            Dim Language As Object
            Dim strWk As String
            Dim strWk1 As String

            Try
                Language = Session("DL")
                If Language = "pt-BR" Then 'portuguese
                    strWk = e.GetFieldValue("LiftID")
                    If strWk = "00" Then
                        e.DisplayText = "Acesso Nao Permitido"
                    ElseIf strWk = "01" Then
                        e.DisplayText = "Acesso Livre 24 Hs"
                    End If
                ElseIf Language = "es-ES" Then 'spanish
                    strWk1 = e.GetFieldValue("LiftID")
                    If strWk1 = "00" Then
                        e.DisplayText = "Sin acceso a la zona de ascensor"
                    ElseIf strWk1 = "01" Then
                        e.DisplayText = "Pleno acceso de ascensor"
                    End If
                ElseIf Language = "zh-CN" Then 'chinese
                End If

            Catch ex As Exception

            End Try

        End If
    End Sub

End Class
