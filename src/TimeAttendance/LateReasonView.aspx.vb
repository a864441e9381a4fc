' Lists every late-reason row in a grid and sends the user to LateReasonEdit.aspx to add or edit
' one, passing the mode in DeptAction and the chosen row's LateReasonID in aID. Deleting takes two
' steps: the Delete button only opens a confirmation popup, and the popup's button re-checks the
' focused row, deletes it with a parameterized command and reloads this page. The culture comes
' from session key DL and is applied before Load, where it also picks the grid's pager and
' group-panel texts.
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class LateReasonView
    Inherits System.Web.UI.Page


    Protected Overrides Sub InitializeCulture()
        ' A missing DL value compares equal to the empty string in Visual Basic, so a new session
        ' falls back to en-US.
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
            If Me.Page.IsPostBack = False Then
                ' Labels are set only on the first request; any culture other than pt-BR or es-ES
                ' keeps the grid's built-in texts.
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
            ' Binding runs on every request, postbacks included, so the rows exist before the
            ' click handlers read the focused row; a failure passes its message to info.aspx
            ' through the Error session key.
            BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    Sub BindGrid()
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim da As New SqlDataAdapter("select * from LateReasontbl", conn)

        Dim ds As New DataSet()
        ' Fill opens and closes the connection itself when it finds it closed.
        da.Fill(ds, "LR")
        DataGrid.DataSource = ds
        DataGrid.DataBind()
        conn.Close()

    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        ' FocusedRowIndex is -1 when no row has focus, for example when the table is empty.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record can be edited."
        Else
            Session("DeptAction") = "Edit"
            Session("aID") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LateReasonID").ToString
            Response.Redirect("LateReasonEdit.aspx")
        End If

    End Sub

    Protected Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Session("DeptAction") = "Add"
        Response.Redirect("LateReasonEdit.aspx")
    End Sub

    Protected Sub BtnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
        Else
            ' Nothing is deleted here; the popup's confirm button, handled by ASPxButton1_Click,
            ' does the deletion.
            Popup.ShowOnPageLoad = True

        End If

    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Dim DelID As String
        Dim cmd As SqlCommand
        Dim conn As SqlConnection

        Popup.ShowOnPageLoad = False
        ' Focus is checked again because a separate postback, with its own grid binding, happens
        ' between opening the popup and confirming.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
        Else

            DelID = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "LateReasonID").ToString
            Session("DeptAction") = ""
            conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            conn.Open()
            Try
                cmd = New SqlCommand("Delete From LateReasontbl Where LateReasonID=@ID", conn)
                cmd.Parameters.AddWithValue("@ID", DelID)
                cmd.ExecuteNonQuery()
            Finally
                conn.Close()
            End Try

            ' Redirecting to this page starts a fresh request so the grid is bound without the
            ' deleted row.
            Response.Redirect("LateReasonView.aspx")

        End If

    End Sub
End Class
