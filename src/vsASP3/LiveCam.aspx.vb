Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.Page
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Net.Mail
Imports DTSSecurityCS
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports System.Net.Sockets
Imports System.Threading

Partial Public Class LiveCam
    Inherits System.Web.UI.Page

#Region " Language "
    Protected Overloads Overrides Sub InitializeCulture()
        Dim nLanguage As String
        ' Uses the same rule as the other pages: an absent or empty "DL" session value falls back
        ' to en-US.
        If Not Session("DL") = "" Then
            nLanguage = Session("DL").ToString
        Else
            nLanguage = "en-US"
        End If

        Me.UICulture = nLanguage
        Me.Culture = nLanguage

        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(nLanguage)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(nLanguage)

        MyBase.InitializeCulture()
    End Sub

#End Region
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' These defaults stay in effect when the query string lookup finds no matching camera.
        Dim Url As String = "http://192.168.0.19:2005"
        Dim sID As String = ""
        Dim sPassword As String = ""
        Dim sCamName As String = "[cam1] Camera 1"
        ' A "?" in the URL means a query string is present, and the camera is then read from the
        ' database instead of the session.
        Dim nCheck As Integer = Request.Url.ToString.IndexOf("?")
        If nCheck > 0 Then
            Using SqlConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            SqlConn.Open()
            Dim scmd As New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamID", SqlConn)
            ' The CamID is passed as a parameter rather than concatenated into the SQL.
            ' Convert.ToString turns a missing CamID into an empty string.
            scmd.Parameters.AddWithValue("@CamID", Convert.ToString(Request.Params("CamID")))
            Dim nRs As SqlDataReader
            nRs = scmd.ExecuteReader
            If nRs.Read Then
                Url = "http://" & nRs.Item("Table11_02").ToString & ":" & nRs.Item("Table11_03").ToString
                sID = nRs.Item("Table11_05").ToString
                sPassword = nRs.Item("Table11_06").ToString
                sCamName = Convert.ToString(Request.Params("CamID"))
            End If
            nRs.Close()
            SqlConn.Close()
            End Using
        Else
            ' Without a query string, each session value replaces its default only when it is
            ' non-empty.
            If Not Session("URL") = "" Then
                Url = Session("URL")
            End If
            If Not Session("SID") = "" Then
                sID = Session("SID")
            End If
            If Not Session("SPASS") = "" Then
                sPassword = Session("SPASS")
            End If
            If Not Session("SCAMNAME") = "" Then
                sCamName = Session("SCAMNAME")
            End If
        End If
        Dim mScript As String
        mScript = "<script language='javascript'>"
        ' Every value passes through JsString because it is placed inside a single-quoted
        ' JavaScript literal.
        mScript = mScript & "var Url = '" & JsString(Url) & "';"
        mScript = mScript & "var sID = '" & JsString(sID) & "';"
        mScript = mScript & "var sPassword = '" & JsString(sPassword) & "';"
        mScript = mScript & "var sCamName = '" & JsString(sCamName) & "';"
        mScript = mScript & "</script>"
        ' The block is registered under the key "SetVar2", so it is emitted once per page.
        Page.RegisterClientScriptBlock("SetVar2", mScript)

    End Sub

    Private Shared Function JsString(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder(s.Length)
        For Each c As Char In s
            Dim code As Integer = AscW(c)
            If code < 32 OrElse c = "'"c OrElse c = """"c OrElse c = "\"c OrElse c = "<"c OrElse c = ">"c OrElse c = "&"c OrElse code = &H2028 OrElse code = &H2029 Then
                sb.Append("\u").Append(code.ToString("x4"))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload

    End Sub
End Class
