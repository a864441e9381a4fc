' Lists every row of the AlarmPoints table in a DevExpress grid and lets the user add, edit or
' delete alarm points. The session value "DL" sets the page culture and picks translated grid
' texts. Add and Edit put the action, and for Edit the focused row's TagName, into session, then
' redirect to EditAlarmPoint.aspx. Deleting takes two steps: BtnDelete shows a confirmation popup,
' and ASPxButton1 then removes the point from AlarmPoints and ZonePlan.
Imports System.Configuration
Imports System.Data
Imports System.Data.SqlClient
Imports DevExpress.Web.ASPxGridView

Partial Public Class AlarmPointView
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        Dim MyCulture As String
        ' A missing "DL" compares equal to "" in VB, so it falls back to en-US as an empty value
        ' does.
        If Not Session("DL") = "" Then
            MyCulture = Session("DL").ToString()
        Else
            MyCulture = "en-US"
        End If
        Me.UICulture = MyCulture
        Me.Culture = MyCulture
        ' CreateSpecificCulture gives a specific culture even for a neutral name, which number and
        ' date formatting need; the UI culture can stay neutral.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(MyCulture)
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(MyCulture)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            ' Only pt-BR and es-ES get translated pager and group-panel texts; any other language
            ' keeps the grid's defaults.
            If Not Page.IsPostBack Then
                If (Session("DL") = "pt-BR") Then
                    ' The placeholders are the current page, the page count and the item count.
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                ElseIf (Session("DL") = "es-ES") Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                    DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                    DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                    DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                End If

            End If
        Catch ex As Exception

        End Try

        Try
            ' Binding runs on every request, postbacks included, and before the click handlers, so
            ' their FocusedRowIndex and GetRowValues calls read freshly loaded rows.
            BindGrid()
        Catch ex As Exception
            ' Any load failure is passed to info.aspx through session.
            Session("Error") = ex.Message.ToString()
            Response.Redirect("~/info.aspx")
        End Try

    End Sub

    Sub BindGrid()
        Dim SqlConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim SqlDA As New SqlDataAdapter("select * from AlarmPoints", SqlConn)
        Dim ds As New DataSet()
        ' Fill opens and closes the connection itself, and the grid shows the single table "AP"
        ' from the bound DataSet.
        SqlDA.Fill(ds, "AP")
        Me.DataGrid.DataSource = ds
        Me.DataGrid.DataBind()
    End Sub

    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Session("APAction") = "Add"
        Response.Redirect("EditAlarmPoint.aspx")
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        ' A FocusedRowIndex of -1 means no row is focused, for example when the table is empty.
        If (Val(DataGrid.FocusedRowIndex)) = -1 Then
            Me.lblError.Text = "No record can be edited."
        Else
            Session("APAction") = "Edit"
            ' TagName is the key the edit page receives for the selected point.
            Session("TagName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TagName").ToString()
            Response.Redirect("EditAlarmPoint.aspx")
        End If
    End Sub

    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        ' Runs when the popup's confirm button is clicked; hiding the popup stops it from
        ' reopening on the next load.
        Popup.ShowOnPageLoad = False
        If (Val(DataGrid.FocusedRowIndex)) = -1 Then
            Me.lblError.Text = "No record selected for delete."
        Else
            Dim strTagName As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TagName").ToString()
            Session("APAction") = ""
            Using SqlConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                SqlConn.Open()
                Using cmd As New SqlCommand("Delete From AlarmPoints Where TagName=@TagName", SqlConn)
                    cmd.Parameters.AddWithValue("@TagName", strTagName)
                    cmd.ExecuteNonQuery()
                End Using
                ' ZonePlan rows with the same TagName are removed on the same open connection
                ' after the AlarmPoints row.
                Using cmd1 As New SqlCommand("Delete From ZonePlan Where TagName=@TagName", SqlConn)
                    cmd1.Parameters.AddWithValue("@TagName", strTagName)
                    cmd1.ExecuteNonQuery()
                End Using
                SqlConn.Close()
            End Using
            ' The redirect reloads the page, so the grid is bound again without the deleted row.
            Response.Redirect("AlarmPointView.aspx")
        End If
    End Sub

    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDelete.Click

        If (Val(DataGrid.FocusedRowIndex)) = -1 Then
            Me.lblError.Text = "No record selected for delete."
        Else
            ' Only shows the confirmation popup; the delete itself happens in ASPxButton1_Click.
            Popup.ShowOnPageLoad = True
        End If

    End Sub


    ''' <summary>
    ''' Only pt-BR changes these four boolean columns; "False" shows as Nao and any other value
    ''' shows as Sim, including an empty or null field. Errors are ignored, so the default text
    ''' stays.
    ''' </summary>
    Protected Sub DataGrid_CustomColumnDisplayText(ByVal sender As Object, _
          ByVal e As ASPxGridViewColumnDisplayTextEventArgs) Handles DataGrid.CustomColumnDisplayText
        Try
            If (Session("DL") = "pt-BR") Then
                If (e.Column.FieldName = "TriggerOutput") Then

                    If ((e.GetFieldValue("TriggerOutput").ToString()) = "False") Then
                        e.DisplayText = "Nao"
                    Else
                        e.DisplayText = "Sim"
                    End If

                ElseIf (e.Column.FieldName = "ActiveLow") Then
                    If ((e.GetFieldValue("ActiveLow").ToString()) = "False") Then
                        e.DisplayText = "Nao"
                    Else
                        e.DisplayText = "Sim"
                    End If

                ElseIf (e.Column.FieldName = "Active24hours") Then
                    If ((e.GetFieldValue("Active24hours").ToString()) = "False") Then
                        e.DisplayText = "Nao"
                    Else
                        e.DisplayText = "Sim"
                    End If

                ElseIf (e.Column.FieldName = "Active") Then
                    If ((e.GetFieldValue("Active").ToString()) = "False") Then
                        e.DisplayText = "Nao"
                    Else
                        e.DisplayText = "Sim"
                    End If
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
