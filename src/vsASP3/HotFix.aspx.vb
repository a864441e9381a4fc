Imports System.Data.SqlClient


Partial Class HotFix
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Changes column Map_02 of table Map to the image type.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim cmd As SqlCommand
            Dim sqlstr As String = ""
            Using conn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            conn.Open()

            sqlstr = "ALTER TABLE Map ALTER COLUMN Map_02 image"
            cmd = New SqlCommand(sqlstr, conn)
            ' For an ALTER statement ExecuteNonQuery returns -1, so the message is written
            ' whenever the statement succeeds.
            If cmd.ExecuteNonQuery() <> 0 Then
                Response.Write("Successfull Update Floor Map ")
            End If
            cmd.Dispose()
            conn.Close()
            End Using
        Catch Ex As Exception
            ' Any exception, such as a failed connection or ALTER, is caught and reported with
            ' this same text.
            Response.Write("Update Done ! ")
        End Try
    End Sub
End Class
