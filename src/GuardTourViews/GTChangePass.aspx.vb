Imports System
Imports System.Web
Imports System.Web.Mail
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data.SqlClient
Imports System.Math
Imports System.Configuration

Partial Class GuardTour_GTChangePass
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Rejects an empty password, then writes the new one to the GTUser row whose UserID equals the
    ''' session's GTUsername and moves on to the transaction list. Any database error is shown in
    ''' lblMsg instead.
    ''' </summary>
    Protected Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        lblMsg.Text = ""
        'Check Input
        If txtPass.Text = "" Then
            lblMsg.Text = "* Please enter the new password."
            SetFocus(txtPass)
            Exit Sub
        End If

        Dim objConn As SqlConnection = Nothing
        Try
            Dim objCommand As SqlCommand
            Dim strSql As String

            strSql = "UPDATE GTUser set "
            strSql = strSql & "Password = @Password"
            strSql = strSql & " Where UserID=@UserID"

            objConn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            objConn.Open()
            objCommand = New SqlCommand(strSql, objConn)
            objCommand.Parameters.AddWithValue("@Password", txtPass.Text)
            ' Appending to "" turns a missing session value into an empty string, so the parameter
            ' always gets a string, never Nothing.
            objCommand.Parameters.AddWithValue("@UserID", "" & Session("GTUsername"))
            objCommand.ExecuteNonQuery()
            objConn.Close()

            Response.Redirect("GTTransactionList.aspx")
        Catch ex As Exception
            lblMsg.Text = ex.Message.ToString
        Finally
            ' Covers the paths where an exception skipped the Close above; closing an already
            ' closed SqlConnection does nothing.
            If objConn IsNot Nothing Then objConn.Close()
        End Try
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Page.IsPostBack Then
            ' Fills txtID from the session only on the first request; on postbacks the box keeps
            ' its posted value.
            txtID.Text = "" & Session("GTUsername")
            lblMsg.Text = ""

        End If
    End Sub
End Class
