Imports System.Data.SqlClient
Imports DevExpress.XtraPrinting
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports System.Management
Imports System.Media
Imports System.Data.OleDb
Imports System.Configuration
Imports TorteRix

Public Partial Class LiveCamN
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Fills six camera settings from one of two sources and emits them as JavaScript globals. If
    ''' the URL has a query string, it reads the first database row matching CamID; otherwise it
    ''' reads non-empty Session entries. Any value not found keeps its default.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim SIP, SPORT, SPass, SAccount, SCamName As String
        Dim SCamID As Integer
        Dim l_index As Integer
        Dim myShellString As String
        SIP = "10.10.50.4"
        SPORT = "5150"
        SCamID = 0
        SPass = ""
        SAccount = ""
        SCamName = "CAM1_1"
        ' IndexOf gives -1 when there is no "?", and an absolute URL cannot start with "?", so a
        ' value above 0 means a query string is present.
        l_index = Request.Url.ToString.IndexOf("?")
        If l_index > 0 Then
            Using myConn As SqlConnection = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))    '宣告並設定資料庫連結電腦與資料庫
            myConn.Open()  '開啟這個資料庫連結
            Dim myCmd As SqlCommand = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamID", myConn) '要執行的SQL字串
            ' A missing CamID is bound as an empty string instead of Nothing, so the parameter
            ' always has a value.
            myCmd.Parameters.AddWithValue("@CamID", If(Request.Params("CamID"), ""))
            Dim myRS As SqlDataReader
            myRS = myCmd.ExecuteReader()
            ' Only the first row is read. With no row, every default stays.
            If myRS.Read() Then '讀取資料
                SIP = myRS("Table11_02").ToString
                SPORT = myRS("Table11_03").ToString
                ' The column text is converted implicitly to Integer, so non-numeric text throws
                ' here.
                SCamID = myRS("Table16_03").ToString
                SAccount = myRS("Table11_05").ToString
                SPass = myRS("Table11_06").ToString
                ' The camera name is taken from the request, not from the row.
                SCamName = If(Request.Params("CamID"), "")

            End If
            myRS.Close()
            End Using
        Else
            ' In VB, an absent Session entry compares equal to "", so missing and empty entries
            ' both keep the default.
            If Not Session("SIP") = "" Then
                SIP = Session("SIP")
            End If
            If Not Session("SPORT") = "" Then
                SPORT = Session("SPORT")
            End If
            If Not Session("SCAMID") = "" Then
                SCamID = Session("SCAMID")
            End If
            If Not Session("SID") = "" Then
                SAccount = Session("SID")
            End If
            If Not Session("SPASS") = "" Then
                SPass = Session("SPASS")
            End If
            If Not Session("SCAMNAME") = "" Then
                SCamName = Session("SCAMNAME")
            End If
        End If
        ' Each value goes through JsEncode before it is placed inside a single-quoted literal.
        myShellString = "<script language='javascript'>"
        myShellString = myShellString + "var sIP = '" + JsEncode(SIP) + "';"
        myShellString = myShellString + "var sPort = '" + JsEncode(SPORT) + "';"
        myShellString = myShellString + "var sCamID = '" + JsEncode(CStr(SCamID)) + "';"
        myShellString = myShellString + "var sID = '" + JsEncode(SAccount) + "';"
        myShellString = myShellString + "var sPassword = '" + JsEncode(SPass) + "';"
        myShellString = myShellString + "var sCamName = '" + JsEncode(SCamName) + "';"

        myShellString = myShellString + "</script>"


        ' The "SetVar2" key registers the block at most once per page.
        Me.Page.RegisterClientScriptBlock("SetVar2", myShellString)
    End Sub

    Private Shared Function JsEncode(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder(value.Length)
        For Each c As Char In value
            If Char.IsLetterOrDigit(c) OrElse c = "."c OrElse c = "_"c OrElse c = "-"c OrElse c = " "c Then
                sb.Append(c)
            Else
                sb.Append("\u").Append(Convert.ToInt32(c).ToString("x4"))
            End If
        Next
        Return sb.ToString()
    End Function

End Class
