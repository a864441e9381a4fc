Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading

Partial Public Class License
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Same culture selection as the other pages: Session("DL") or en-US, applied to both the page
    ''' and the current thread before the base call.
    ''' </summary>
    Protected Overloads Overrides Sub InitializeCulture()
        Dim language As String

        If Not Session("DL") = "" Then
            language = Session("DL").ToString()
        Else
            language = "en-US"
        End If

        'Setting the Current Culture
        Me.UICulture = language
        Me.Culture = language
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(language)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(language)
        MyBase.InitializeCulture()
    End Sub
    ''' <summary>
    ''' Leaves for Main.aspx without saving anything.
    ''' </summary>
    Protected Sub ASPxButton1_Click(sender As Object, e As EventArgs) Handles ASPxButton1.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    ''' <summary>
    ''' An empty key and one shorter than 29 characters get the same alert under the same script
    ''' key, and focus returns to the key box.
    ''' </summary>
    Protected Sub BtnEdit_Click(sender As Object, e As EventArgs) Handles BtnEdit.Click
        If txtKey.Text = "" Then
            Page.RegisterClientScriptBlock("SetVar", "<script>alert('Please enter the valid software license key !');</script>")
            SetFocus(txtKey)
            Exit Sub
        End If
        If txtKey.Text.ToString().Length < 29 Then
            Page.RegisterClientScriptBlock("SetVar", "<script>alert('Please enter the valid software license key !');</script>")
            SetFocus(txtKey)
            Exit Sub
        End If
        Dim objConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            objConnection.Open()
            ' The UPDATE has no WHERE clause, so it writes every row of tblGlobalUtility;
            ' Page_Load reads back the first row returned.
            Dim cmd As New SqlCommand("UPDATE tblGlobalUtility SET tblGlobalUtility_13=@Key", objConnection)
            cmd.Parameters.AddWithValue("@Key", txtKey.Text)
            cmd.ExecuteNonQuery()

            ' TextBox1 and TextBox2 are saved to columns 11 and 14, the same columns Page_Load
            ' fills them from.
            Dim cmd1 As New SqlCommand("UPDATE tblGlobalUtility SET tblGlobalUtility_11=@Value11 , tblGlobalUtility_14=@Value14", objConnection)
            cmd1.Parameters.AddWithValue("@Value11", TextBox1.Text)
            cmd1.Parameters.AddWithValue("@Value14", TextBox2.Text)
            cmd1.ExecuteNonQuery()
        Catch ex As Exception

        Finally
            ' Any database error is caught without a message, so the redirect below runs whether
            ' or not the save succeeded.
            objConnection.Close()
        End Try
        Response.Redirect("~/Main.aspx")
    End Sub

    ''' <summary>
    ''' Runs only on the first request so a postback keeps the user's typed values. Labels are
    ''' replaced in code only for pt-BR and es-ES; other cultures keep the markup text.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then

            If Session("DL") = "pt-BR" Then
                Label3.Text = "Chave do Software : "
                Label1.Text = "Contra-Chave : "
                lblFingerprintLicense.Text = "Biometric Licença de Dispositivo"
            ElseIf Session("DL") = "es-ES" Then
                Label3.Text = "Contraseña de la aplicación : "
                Label1.Text = "Contra-Chave : "
                lblFingerprintLicense.Text = "Licencia de dispositivo biométrico"
            End If
            Dim objConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Try
                objConnection.Open()
                Dim objCommand As New SqlCommand("Select tblGlobalUtility_12,tblGlobalUtility_13,tblGlobalUtility_11,tblGlobalUtility_14 from tblGlobalUtility", objConnection)
                Dim objSDR As SqlDataReader = objCommand.ExecuteReader
                ' Only the first row is read; with no rows the text boxes keep their markup
                ' values.
                If objSDR.Read Then
                    txtID.Text = objSDR("tblGlobalUtility_12").ToString
                    txtKey.Text = objSDR("tblGlobalUtility_13").ToString
                    TextBox1.Text = objSDR("tblGlobalUtility_11").ToString
                    TextBox2.Text = objSDR("tblGlobalUtility_14").ToString
                End If
                objSDR.Close()
                ' A stored value containing "C:" or an empty value is replaced by the result of
                ' Utility's GetCPUID, which is then shown and saved to column 11 on the next
                ' BtnEdit click.
                If TextBox1.Text.ToString().Contains("C:") Then
                    Dim objMac As New Utility
                    TextBox1.Text = objMac.GetCPUID()
                    objMac = Nothing
                End If
                If TextBox1.Text = "" Then
                    Dim objMac As New Utility
                    TextBox1.Text = objMac.GetCPUID()
                    objMac = Nothing
                End If
            Catch ex As Exception

            Finally
                objConnection.Close()
            End Try
        End If
    End Sub

End Class
