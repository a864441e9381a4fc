#Region "Imports Statement"
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Web.Mail
Imports System.Data.SqlClient

Imports System.Security.Cryptography.SHA1CryptoServiceProvider
Imports System.Security.Cryptography

Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Management
Imports System.IO
Imports System.Configuration

Imports System.Web.Configuration
#End Region
Partial Public Class Launch
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' On first load, shows the saved database path from the first row of the utility table, or the
    ''' default path when there is no row or the value is empty; with no Catch, a query failure
    ''' still propagates after the reader and connection are closed.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Me.Page.IsPostBack = False Then
            Dim cmd As SqlCommand
            Dim SQL As String

            Dim srReader As SqlDataReader
            Dim Conn As SqlConnection
            Conn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            srReader = Nothing
            Try
            Conn.Open()
            SQL = "Select tblGlobalUtility_11 from tblGlobalUtility"
            cmd = New SqlCommand(SQL, Conn)
            srReader = cmd.ExecuteReader()
            If srReader.Read Then
                txtDesc.Text = srReader.Item("tblGlobalUtility_11").ToString
                If txtDesc.Text = "" Then
                    ' Visual Basic string literals have no escapes, so each doubled backslash
                    ' stays as two characters in the text.
                    txtDesc.Text = "C:\\Inetpub\\wwwroot\\MinonoWeb\\Falcotime.mdb"
                End If
            Else
                txtDesc.Text = "C:\\Inetpub\\wwwroot\\MinonoWeb\\Falcotime.mdb"
            End If
            Finally
                If srReader IsNot Nothing Then srReader.Close()
                Conn.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Rejects an empty path and then saves the text box value; on success it goes to the main
    ''' page, and on a database error it shows a message and stays here.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        Dim ConnStr As String
        Dim cmd As SqlCommand
        Dim newPath As String
        If txtDesc.Text = "" Then
            lblMessage.Text = "No file direcroty specified."
            SetFocus(txtDesc)

            Exit Sub
        End If
        newPath = txtDesc.Text

        newPath.Replace("\\", "\")
        newPath.Replace("\", "\\")

        Dim oMainConn As SqlConnection = Nothing
        Try

            oMainConn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))


            oMainConn.Open()

            ' There is no WHERE clause, so every row of the utility table receives the new path.
            ConnStr = "UPDATE tblGlobalUtility SET tblGlobalUtility_11=@Path"
            cmd = New SqlCommand(ConnStr, oMainConn)
            ' The text box value is passed as a parameter exactly as typed.
            cmd.Parameters.AddWithValue("@Path", txtDesc.Text)
            cmd.ExecuteNonQuery()
            oMainConn.Close()

        Catch ex As Exception
            lblMessage.Text = "The file directory could not be saved."
            ' Leaving from inside the Catch still runs the Finally, so the connection closes but
            ' the redirect below is skipped.
            Exit Sub
        Finally
            If oMainConn IsNot Nothing Then oMainConn.Close()
        End Try
        Response.Redirect("~/Main.aspx")
    End Sub
    ''' <summary>
    ''' Adds a "launch" key holding the default path to the application's web.config and saves the
    ''' file; adding a key that already exists appends the value to the existing entry instead of
    ''' replacing it.
    ''' </summary>
    Public Sub AddConnString()
        Dim config As Configuration = WebConfigurationManager.OpenWebConfiguration(Request.ApplicationPath)

        config.AppSettings.Settings.Add("launch", "C:\\Inetpub\\wwwroot\\MinonoWeb\\Falcotime.mdb")
        config.Save()


    End Sub


    ''' <summary>
    ''' Returns to the main page without saving anything.
    ''' </summary>
    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton1.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    Protected Sub rb97_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb97.CheckedChanged
        ShowMdbPath()
    End Sub
    ''' <summary>
    ''' Puts the default path that matches the checked radio button into the text box; when neither
    ''' button is checked, the text is left unchanged.
    ''' </summary>
    Public Sub ShowMdbPath()
        If rb97.Checked = True Then
            txtDesc.Text = "C:\\Inetpub\\wwwroot\\MinonoWeb\\Falcotime.mdb"
        ElseIf rb2000.Checked = True Then
            txtDesc.Text = "C:\\Inetpub\\wwwroot\\MinonoWeb\\Falcotime2000.mdb"
        End If

    End Sub

    Protected Sub rb2000_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb2000.CheckedChanged
        ShowMdbPath()
    End Sub
End Class
