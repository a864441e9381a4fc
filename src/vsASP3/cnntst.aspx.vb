Imports System.Data.SqlClient
Imports System.Configuration


Partial Class TestConn
    Inherits System.Web.UI.Page

    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Connection string comes straight from the text box, so this tests whatever the user
        ' typed.
        Dim conn As New SqlConnection(txtConn.Text)
        Try
            conn.Open()
            Dim cmd As SqlCommand = New SqlCommand("Select * from Systemuser", conn)
            Dim dzReader As SqlDataReader = cmd.ExecuteReader
            ' Success is shown only when Systemuser returns at least one row; an empty table
            ' leaves the label as it was.
            If dzReader.Read() Then
                Me.lblError.Text = "Test Success"
            End If
            dzReader.Close()
        Catch ex As Exception
            ' The message is HTML-encoded because it goes into the label's markup.
            Me.lblError.Text = Server.HtmlEncode(ex.Message)
        Finally
            ' Runs after both success and error, so the connection is closed even when the reader
            ' was never closed.
            conn.Close()
        End Try
    End Sub

    Protected Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Same test as Button1_Click, but against the ConnStr app setting.
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            conn.Open()
            Dim cmd As SqlCommand = New SqlCommand("Select * from Systemuser", conn)
            Dim dzReader As SqlDataReader = cmd.ExecuteReader
            If dzReader.Read() Then
                Me.lblError.Text = "Test Success"
            End If
            dzReader.Close()
        Catch ex As Exception
            Me.lblError.Text = Server.HtmlEncode(ex.Message)
        Finally
            conn.Close()
        End Try
    End Sub
End Class
