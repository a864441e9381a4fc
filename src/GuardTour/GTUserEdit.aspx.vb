Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web
Imports System.Web.Mail
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports DevExpress.Web.ASPxMenu
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxTabControl
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Web.ASPxCallbackPanel

Partial Class GuardTour_GTUserEdit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Setup runs only on the first request, so a postback keeps what the user typed; Mode chooses
    ''' between editing and creating.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Page.IsPostBack Then
            ' Mode is HTML-encoded because it comes straight from the request and is echoed into
            ' the page.
            lblMode.Text = Server.HtmlEncode(Request.Params("Mode").ToString)
            Select Case Request.Params("Mode").ToString
                Case "Edit"
                    ' In edit mode the user name field is locked and the existing record is
                    ' loaded.
                    txtID.Enabled = False
                    ShowData()
                Case "New"
                    txtID.Enabled = True
                    lblHeaderModule.Text = "System User : New &nbsp;&nbsp;"
                Case Else
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Fills the form from the GTUser row whose ID matches the query value; if no row matches, the
    ''' fields are left unchanged.
    ''' </summary>
    Protected Sub ShowData()
        Dim oCmd As SqlCommand
        Dim oConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        oConn.Open()
        Try
        oCmd = New SqlCommand("Select * from GTUser where ID=@ID", oConn)
        oCmd.Parameters.AddWithValue("@ID", Request.Params("ID").ToString)
        Dim oRs As SqlDataReader
        oRs = oCmd.ExecuteReader
        If oRs.Read Then
            txtID.Text = oRs("UserID").ToString
            ' The password box starts blank because the UPDATE in SaveData keeps the stored
            ' password when it receives an empty one.
            txtPass.Text = String.Empty
            cboAccessLevel.Text = oRs("AccessLevel").ToString
            lblHeaderModule.Text = "System User : " & Server.HtmlEncode(oRs("UserID").ToString) & " &nbsp;&nbsp;"
        End If
        oRs.Close()
        Finally
            oConn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' On success, the script reloads the window that opened this popup and closes the popup; when
    ''' SaveData returns False, only its alert is sent.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If SaveData() Then
            Page.RegisterClientScriptBlock("RefreshScr", "<script language=javascript>window.opener.location.reload();window.close();</script>")
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when a required field is empty; otherwise it runs an UPDATE (Edit) or an
    ''' INSERT (New) and returns True, and database errors pass to the caller.
    ''' </summary>
    Protected Function SaveData() As Boolean
        If txtID.Text = "" Then
            Page.RegisterClientScriptBlock("alert", "<script language=javascript>alert('Please enter the User Name !');</script>")
            SetFocus(txtID)
            Return False
        ElseIf txtPass.Text = "" And Request.Params("Mode").ToString = "New" Then
            Page.RegisterClientScriptBlock("alert", "<script language=javascript>alert('Please enter the value for User Password !');</script>")
            SetFocus(txtPass)
            Return False
        End If

        Dim sSql As String = ""
        If Request.Params("Mode").ToString = "Edit" Then
            sSql = "UPDATE GTUser set "
            sSql = sSql & "UserID = @UserID,"
            ' With an empty password box, @Password is '' and the CASE writes back the existing
            ' Password; typing "abc" stores "abc".
            sSql = sSql & "Password = CASE WHEN @Password = '' THEN Password ELSE @Password END,AccessLevel = @AccessLevel"
            sSql = sSql & " where ID=@ID"
        ElseIf Request.Params("Mode").ToString = "New" Then

            sSql = "INSERT INTO GTUser(" & "UserID,Password,AccessLevel" & ")"
            sSql = sSql & "VALUES ("

            sSql = sSql & "@UserID,"
            sSql = sSql & "@Password,"
            sSql = sSql & "@AccessLevel)"

        End If

        Dim oCmd As SqlCommand
        Dim oConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        oConn.Open()
        Try
        oCmd = New SqlCommand(sSql, oConn)
        ' Apostrophes are stripped from the user name, so O'Neil is stored as ONeil.
        oCmd.Parameters.AddWithValue("@UserID", txtID.Text.Replace("'", ""))
        oCmd.Parameters.AddWithValue("@Password", txtPass.Text)
        If Request.Params("Mode").ToString = "Edit" Then
            oCmd.Parameters.AddWithValue("@ID", Request.Params("ID").ToString)
        End If
        ' A Nothing combo text becomes an empty string, so the parameter always has a value.
        oCmd.Parameters.AddWithValue("@AccessLevel", If(cboAccessLevel.Text, ""))
        oCmd.ExecuteNonQuery()
        Finally
            oConn.Close()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Save and Save2 behave exactly like the Save button; New and Close do nothing on the server.
    ''' </summary>
    Protected Sub ASPxMenu2_ItemClick(ByVal source As Object, ByVal e As DevExpress.Web.ASPxMenu.MenuItemEventArgs) Handles ASPxMenu2.ItemClick
        Select Case e.Item.Name.ToString
            Case "New"
            Case "Save"
                If SaveData() Then
                    Page.RegisterClientScriptBlock("RefreshScr", "<script language=javascript>window.opener.location.reload();window.close();</script>")
                End If
            Case "Save2"
                If SaveData() Then
                    Page.RegisterClientScriptBlock("RefreshScr", "<script language=javascript>window.opener.location.reload();window.close();</script>")
                End If
            Case "Close"

        End Select

    End Sub
End Class
