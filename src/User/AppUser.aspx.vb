Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Globalization
Imports System.Threading

Partial Public Class AppUser
    Inherits System.Web.UI.Page

    Protected WithEvents lblError As Global.System.Web.UI.WebControls.Label
    Protected WithEvents DataGrid As Global.DevExpress.Web.ASPxGridView.ASPxGridView
    Protected WithEvents BtnAdd As Global.DevExpress.Web.ASPxEditors.ASPxButton
    Protected WithEvents BtnEdit As Global.DevExpress.Web.ASPxEditors.ASPxButton

    ''' <summary>
    ''' InitializeCulture runs before the controls and local resources are loaded, so the language
    ''' set here also picks the resource text that BtnEdit_Click shows. A missing or empty
    ''' Session("DL") compares equal to "" and falls back to "en-US".
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim Language As String
        If Not Session("DL") = "" Then
            Language = Session("DL").ToString
        Else
            Language = "en-US"
        End If
        UICulture = Language
        Culture = Language
        ' CreateSpecificCulture turns a neutral name into a specific culture, so the thread can
        ' still format dates and numbers when only a language is stored.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(Language)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(Language)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' The grid is rebound on every request, postbacks included. Any failure in the query sends the
    ''' user to info.aspx, with its message in Session("Error").
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call BindGrid()
        Catch ex As Exception
            Session("Error") = ex.Message.ToString
            Response.Redirect("~/info.aspx")
        End Try
    End Sub

    Public Sub BindGrid()
        ' The query reads every row of SystemUser. Fill opens the closed connection itself and
        ' closes it again afterwards.
        Dim myData As New SqlDataAdapter("select UserID, Role, SystemUser_01, SystemUser_02, SystemUser_03, SystemUser_04 from SystemUser", New SqlConnection(ConfigurationManager.AppSettings("ConnStr")))
        Dim ds As New DataSet
        myData.Fill(ds, "SystemUser")
        Me.DataGrid.DataSource = ds
        Me.DataGrid.DataBind()
    End Sub

    Protected Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click
        ' The mode reaches EditAppUser.aspx only through Session("DAction"); nothing goes in the
        ' query string.
        Session("DAction") = "Add"
        Response.Redirect("EditAppUser.aspx")
    End Sub

    Protected Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click
        ' A FocusedRowIndex of -1 means no row is focused. In that case the message comes from the
        ' page's local resources and nothing is redirected.
        If Val(DataGrid.FocusedRowIndex()) = -1 Then
            lblError.Text = GetLocalResourceObject("String1").ToString
            Exit Sub
        End If
        Session("DAction") = "Edit"
        ' The focused row's UserID is kept as a string for the edit page.
        Session("UserID") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex(), "UserID").ToString
        Response.Redirect("EditAppUser.aspx")
    End Sub
End Class
