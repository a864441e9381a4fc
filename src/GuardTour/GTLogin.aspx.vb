Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class GuardTour_GTLogin
    Inherits System.Web.UI.Page

    Protected Sub btnLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Try
            ' Both fields are checked before any database work; an empty one gets a prompt and
            ' focus, and the handler returns.
            If txtUserName.Text = "" Then
                lblMsg.Text = "Please enter the login user name."
                txtUserName.Focus()
                Exit Sub
            End If

            If txtPass.Text = "" Then
                lblMsg.Text = "Please enter your login password."
                txtPass.Focus()
                Exit Sub
            End If

            Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Try
                conn.Open()
                ' COLLATE Latin1_General_CS_AS makes the user id and password comparisons case-
                ' and accent-sensitive, so "Admin" will not match "admin"; the typed values go in
                ' as parameters.
                Dim stSQL As String = "Select * from GTUser WHere userid COLLATE Latin1_General_CS_AS = @userid AND password COLLATE Latin1_General_CS_AS = @password"

                Dim cmd As New SqlCommand(stSQL, conn)
                cmd.Parameters.AddWithValue("@userid", txtUserName.Text)
                cmd.Parameters.AddWithValue("@password", txtPass.Text)
                Dim rdrConnect As SqlDataReader

                rdrConnect = cmd.ExecuteReader()
                ' Only the first matching row is read; the typed user name and that row's
                ' AccessLevel are kept in session for later pages.
                If rdrConnect.Read Then


                    lblMsg.Text = ""
                    Session("GTUsername") = txtUserName.Text
                    Session("GTAccessLevel") = rdrConnect.Item("AccessLevel").ToString
                    Dim Utility As New Utility
                    ' Records the login with the date as yyyy/MM/dd, the time as HH:mm:ss and
                    ' "name - level" as its description.
                    Utility.InsertGTTransaction(Format(Date.Now, "yyyy/MM/dd"), Format(Date.Now, "HH:mm:ss"), CStr(Session("GTUsername")), Session("GTUsername") & " - " & Session("GTAccessLevel"), "", "", "Log In", "", "")
                    Utility = Nothing

                    Response.Redirect("GTTransactionList.aspx")

                Else
                    lblMsg.Text = "Invalid login. Please try again."
                    txtUserName.Focus()
                End If


            Catch ex As Exception
                ' Failures while opening, querying or logging all show this one generic message.
                lblMsg.Text = "DB Connection Fail."
                txtPass.Focus()
            Finally
                ' Runs on both success and failure, so the connection is closed either way.
                conn.Close()
            End Try

        Catch ex As Exception
            lblMsg.Text = ex.Message
            txtPass.Focus()
        End Try
    End Sub

End Class
