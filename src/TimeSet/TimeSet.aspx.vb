' Lists the rows of the TimeSet table in a DevExpress grid and lets users add, edit, delete and
' export them. InitializeCulture takes the language from Session("DL"), and Page_Load relabels
' controls for pt-BR and es-ES and then rebinds the grid on every request. Add and Edit put the
' action, and for Edit the selected TSNo, into session and redirect to EditTimeSet.aspx. Delete
' first shows a popup, whose ASPxButton1 does the actual delete. Each action checks role access
' through Utility.CheckAccess, and the rows with TSNo "00" and "01" are refused for edit and
' delete.
Imports System.Web.SessionState
Imports DevExpress.Web
Imports DevExpress
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration.ConfigurationManager
Imports System.Threading
Imports Resources

Partial Class TimeSet2
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected Overrides Sub InitializeCulture()
        Dim selectedLanguage As String
        ' An unset or empty language compares equal to "" here, so it falls back to en-US.
        If Not Session("DL") = "" Then
            selectedLanguage = Session("DL").ToString()
        Else
            selectedLanguage = "en-US"
        End If
        MyBase.UICulture = selectedLanguage
        MyBase.Culture = selectedLanguage
        ' CreateSpecificCulture is used for formatting because a neutral name such as "pt" gives
        ' no number or date formats, while the UI culture takes the name as given.
        Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(selectedLanguage)
        Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(selectedLanguage)

        ' The base call comes after the properties are set, so the page uses the chosen culture
        ' when it loads resources.
        MyBase.InitializeCulture()
    End Sub


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The texts are set only on the first request, and any language other than pt-BR or
            ' es-ES leaves them unchanged.
            If Page.IsPostBack = False Then
                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                    buttonAdd.Text = "Novo Horario"
                    buttonBack.Text = "Voltar"
                    buttonDelete.Text = "Excluir"
                    buttonEdit.Text = "Editar"
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"
                ElseIf Session("DL") = "es-ES" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                    buttonAdd.Text = "Nueva Horario"
                    buttonBack.Text = "Volver"
                    buttonDelete.Text = "Borrar"
                    buttonEdit.Text = "Editar"
                    ButtonExpPdf.ToolTip = "Exportar para PDF"
                    buttonExpXls.ToolTip = "Exportar para Excel"
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            lblError.Text = ""
            ' The grid is rebound on postbacks too, because the click handlers run after Load and
            ' read FocusedRowIndex and GetRowValues from the bound data. A failure stores the
            ' message in Session("Error") and redirects to info.aspx.
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    Sub BindGrid()

        ' Fill opens and closes the connection itself, and every call loads the whole table again.
        Dim cn As New SqlConnection(AppSettings("ConnStr"))
        Dim da As New SqlDataAdapter("select * from TimeSet", cn)
        Dim ds As New DataSet()
        da.Fill(ds, "TimeSet")
        DataGrid.DataSource = ds
        DataGrid.DataBind()
    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        ' The confirmation popup is turned off so it does not reopen when the page redraws after
        ' this click.
        Popup.ShowOnPageLoad = False
        Dim blnAccess As Boolean = False
        Try
            Dim objAccess As New Utility
            blnAccess = objAccess.CheckAccess(Session("Role").ToString, "TimeSet", "Delete")
        Catch ex As Exception
        End Try
        ' If CheckAccess throws, blnAccess stays False, so any error counts as no access. The
        ' redirect ends the request, so the delete below does not run.
        If blnAccess = False Then
            Response.Redirect("~/SystemAccessInfo.aspx")
        End If
        ' A FocusedRowIndex of -1 means no row is selected.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String2").ToString
            Exit Sub
        End If
        ' TSNo is compared as text, so the two reserved rows "00" and "01" can never be deleted
        ' here.
        If DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TSNo").ToString = "00" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TSNo").ToString = "01" Then
            lblError.Text = GetLocalResourceObject("String3").ToString
            Exit Sub
        End If

        Dim strId As String
        Dim objUtility As Utility
        objUtility = New Utility()
        ' The audit entry formats TSNo through Val and "00", so "5" is logged as "05" and "12" as
        ' "12".
        objUtility.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Time Set", "Controller Time Set", "Delete Time Set : " & Format(Val(DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TSNo").ToString), "00"))

        objUtility = Nothing
        strId = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TSNo").ToString
        Session("DAction") = ""
        Using conn As New SqlConnection(AppSettings("ConnStr"))
        conn.Open()
        ' The row is matched by its TSNo text, passed as a parameter.
        Dim cmd As New SqlCommand("Delete From TimeSet Where TSNo=@TSNo", conn)
        cmd.Parameters.AddWithValue("@TSNo", strId)
        cmd.ExecuteNonQuery()
        conn.Close()
        End Using
        ' Redirecting to this page again rebinds the grid without the deleted row.
        Response.Redirect("TimeSet.aspx")
    End Sub

    ''' <summary>
    ''' Only the Descr column is changed, and only for the reserved rows "00" and "01" under pt-BR
    ''' or es-ES. Other rows and languages show the stored text, and any error leaves the text
    ''' unchanged.
    ''' </summary>
    Protected Sub DataGrid_CustomColumnDisplayText(ByVal sender As Object, ByVal e As DevExpress.Web.ASPxGridView.ASPxGridViewColumnDisplayTextEventArgs) Handles DataGrid.CustomColumnDisplayText
        If e.Column.FieldName <> "Descr" Then
            Return
        End If
        Try
            Select Case Session("DL")
                Case "pt-BR"
                    Dim id As String = CType(e.GetFieldValue("TSNo"), String)
                    Select Case id
                        Case "00"
                            e.DisplayText = "Acesso Nao Permitido"
                        Case "01"
                            e.DisplayText = "Acesso Livre 24 Hs"
                    End Select
                Case "es-ES"
                    Dim id As String = CType(e.GetFieldValue("TSNo"), String)
                    Select Case id
                        Case "00"
                            e.DisplayText = "Sin acceso"
                        Case "01"
                            e.DisplayText = "El acceso 24 horas"
                    End Select
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Protected Sub DataGrid_HtmlRowPrepared(ByVal sender As Object, ByVal e As DevExpress.Web.ASPxGridView.ASPxGridViewTableRowEventArgs) Handles DataGrid.HtmlRowPrepared

    End Sub


    Protected Sub buttonAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonAdd.Click
        Dim blnAccess As Boolean = False
        Try
            Dim objUtility As New Utility
            blnAccess = objUtility.CheckAccess(Session("Role").ToString, "TimeSet", "Add")
        Catch ex As Exception
        End Try
        If blnAccess = False Then
            Response.Redirect("~/SystemAccessInfo.aspx")
        End If
        ' EditTimeSet.aspx is told through the TSAction session key whether to add or edit.
        Session("TSAction") = "Add"
        Response.Redirect("EditTimeSet.aspx")
    End Sub

    Protected Sub buttonEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonEdit.Click
        Dim blnAccess As Boolean = False
        Try
            Dim objUtility As New Utility
            blnAccess = objUtility.CheckAccess(Session("Role").ToString, "TimeSet", "Edit")
        Catch ex As Exception
        End Try
        If blnAccess = False Then
            Response.Redirect("~/SystemAccessInfo.aspx")
        End If
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String1").ToString
            Exit Sub
        End If
        If DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TSNo").ToString = "00" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TSNo").ToString = "01" Then
            lblError.Text = GetLocalResourceObject("String3").ToString
            Exit Sub
        End If
        Session("TSAction") = "Edit"
        ' The selected TSNo is passed through the session, not the URL.
        Session("TSNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TSNo").ToString
        Response.Redirect("EditTimeSet.aspx")
    End Sub

    Protected Sub buttonDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonDelete.Click
        Dim blnAccess As Boolean = False
        Try
            Dim objUtility As New Utility
            blnAccess = objUtility.CheckAccess(Session("Role").ToString, "TimeSet", "Delete")
        Catch ex As Exception
        End Try
        If blnAccess = False Then
            Response.Redirect("~/SystemAccessInfo.aspx")
        End If
        ' This button only opens the confirmation popup. ASPxButton1_Click repeats the access
        ' check and the reserved-row check before it deletes anything.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String2").ToString
        Else
            Popup.ShowOnPageLoad = True
        End If
    End Sub

    Protected Sub ButtonExpPdf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExpPdf.Click
        ' The exporter sends the grid's data as a download named "Time Set List".
        ExpGrid.WritePdfToResponse("Time Set List")
    End Sub

    Protected Sub buttonExpXls_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buttonExpXls.Click
        ExpGrid.WriteXlsToResponse("Time Set List")
    End Sub
End Class
