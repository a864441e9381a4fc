' Lists the DutyWorkTime rows in a grid and lets the user add, edit or delete one. Add and Edit
' change no data here: they store DutyAction in the session (and, for Edit, the focused row's
' WorkTimeID as DutyID) and move to ShiftWorkTimeEdit.aspx. Deleting takes two steps:
' BtnDelete_Click opens a confirmation popup, and ASPxButton1_Click removes the focused row and
' reloads the page.
Imports System.Data
Imports System.Data.SqlClient
Imports System.configuration
Imports DevExpress.Web.ASPxGridView

Partial Class ShiftWorkTime
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected Overrides Sub InitializeCulture()
        Dim strLanguage As String
        If Not Session("DL") = "" Then
            strLanguage = Session("DL").ToString
        Else
            strLanguage = "en-US"
        End If
        UICulture = strLanguage
        Culture = strLanguage
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(strLanguage)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strLanguage)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not Page.IsPostBack Then
                ' Only pt-BR gets translated pager and group-panel text, and it is set once on the
                ' first load. Any failure here is ignored so that the grid still binds.
                If Session("DL") = "pt-BR" Then
                    Me.DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    Me.DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                End If
            End If
        Catch ex As Exception
        End Try

        ' The grid is bound on every request, postbacks included, so FocusedRowIndex and
        ' GetRowValues in the button handlers work against loaded rows. A binding error reaches
        ' info.aspx through Session("Error").
        Try
            Call BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try

    End Sub

    Public Sub BindGrid()
        Dim sqlconn As SqlConnection
        Dim da As SqlDataAdapter
        Dim ds As DataSet
        Dim strSQL As String

        sqlconn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        strSQL = "SELECT * FROM DutyWorkTime"
        da = New SqlDataAdapter(strSQL, sqlconn)
        ds = New DataSet
        ' Fill opens the closed connection itself and closes it again. The rows land in a table
        ' named Duty, the only table of the set, which the grid binds to.
        da.Fill(ds, "Duty")
        DataGrid.DataSource = ds
        DataGrid.DataBind()
        sqlconn.Close()
    End Sub

    Protected Sub BtnEdit_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        ' FocusedRowIndex is -1 when no row has focus, for example in an empty grid, so nothing is
        ' written to the session.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record can be edited."
            Exit Sub
        End If
        Session("DutyAction") = "Edit"
        Session("DutyID") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "WorkTimeID").ToString
        Response.Redirect("ShiftWorkTimeEdit.aspx")
    End Sub

    Protected Sub BtnAdd_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Session("DutyAction") = "Add"
        Response.Redirect("ShiftWorkTimeEdit.aspx")
    End Sub

    Protected Sub BtnDelete_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
            Exit Sub
        Else
            Me.Popup.ShowOnPageLoad = True
        End If
    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Dim DelID As String
        Dim cmd As SqlCommand
        Dim sqlconn As SqlConnection

        ' Focus is checked again because this handler runs on its own postback after the popup.
        ' Hiding the popup first keeps it from showing again when the page renders.
        Me.Popup.ShowOnPageLoad = False
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected for delete."
            Exit Sub
        Else
            ' DelID holds the WorkTimeID of the focused row.
            DelID = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "WorkTimeID").ToString
            Session("DutyAction") = ""

            sqlconn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            sqlconn.Open()
            Try
                cmd = New SqlCommand("Delete From DutyWorkTime Where WorkTimeID=@WorkTimeID", sqlconn)
                cmd.Parameters.AddWithValue("@WorkTimeID", DelID)
                cmd.ExecuteNonQuery()
            Finally
                sqlconn.Close()
            End Try
            ' Redirecting to this page starts a fresh request, so BindGrid reloads the grid
            ' without the deleted row.
            Response.Redirect("ShiftWorkTime.aspx")
        End If
    End Sub
End Class
