Imports Microsoft.VisualBasic

Imports System
Imports System.Configuration
Imports System.Web
Imports System.Security.Cryptography

Imports Verint.VideoSolutions.Business
Imports Verint.VideoSolutions.Business.Interfaces
Imports Verint.VideoSolutions.Business.Types
Imports Verint.VideoSolutions.Security
Imports Verint.VideoSolutions.CommonLibrary

Imports System.Data.SqlClient

Partial Class LiveCamG
    Inherits System.Web.UI.Page


#Region "Properties"

    ''' <summary>
    ''' The CType cast throws InvalidCastException if the request's profile is not a DefaultProfile.
    ''' </summary>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

#End Region

#Region "Page events"

    ''' <summary>
    ''' Gathers a camera's address, port, number, login and name, then hands them to client script
    ''' as JavaScript variables. The values come from the database when the URL carries a query
    ''' string, and from session otherwise.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim SourceJS As String
        Dim SIP As String = ""
        Dim SPORT As String = ""
        Dim sCamID As Integer
        Dim sID As String
        Dim sPassword As String
        Dim sCamName As String

        ' These defaults (camera number 1, empty strings) reach the script whenever no row or
        ' session value replaces them, so every variable is always declared.
        sCamID = 1

        sID = ""
        sPassword = ""
        sCamName = ""
        Dim ColonPosition As Integer

        ' IndexOf gives -1 when the URL has no "?", so the test below chooses the database path
        ' only when a query string exists.
        ColonPosition = Request.Url.ToString.IndexOf("?")

        If ColonPosition > 0 Then
            Dim mySQL As String
            Dim sqlCmd As SqlCommand
            Dim sqlCon As SqlConnection
            Dim sqlRd As SqlDataReader

            sqlCon = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            ' The CamID parameter is matched against Table16_02. The join then supplies address,
            ' port, login and password from the Table11 row whose Table11_01 equals Table16_01.
            mySQL = "select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamID"
            ' Open runs before Try, so a failed Open leaves nothing for Finally to close.
            sqlCon.Open()
            Try
            sqlCmd = New SqlCommand(mySQL, sqlCon)
            ' Convert.ToString turns a missing CamID into an empty string, so the query still runs
            ' and simply finds no row.
            sqlCmd.Parameters.AddWithValue("@CamID", Convert.ToString(Request.Params("CamID")))

            sqlRd = sqlCmd.ExecuteReader()
            ' Only the first matching row is used. With no match, the defaults above stay.
            If sqlRd.Read() Then
                SIP = (sqlRd("Table11_02")).ToString
                SPORT = (sqlRd("Table11_03")).ToString
                ' CInt throws if Table16_03 is not numeric; Finally still closes the connection.
                sCamID = CInt((sqlRd("Table16_03")).ToString)
                sID = (sqlRd("Table11_05")).ToString
                sPassword = (sqlRd("Table11_06")).ToString
                ' The name passed to the script is the requested CamID text, not a column value.
                sCamName = Convert.ToString(Request.Params("CamID"))
            End If
            sqlRd.Close()
            Finally
            sqlCon.Close()
            End Try
        Else

            ' Under VB string comparison a missing session key (Nothing) equals "", so absent keys
            ' keep their defaults.
            If Not Session("SIP") = "" Then
                SIP = Session("SIP")
            End If

            If Not Session("SPORT") = "" Then
                SPORT = Session("SPORT")
            End If

            If Not Session("SCAMID") = "" Then
                ' The session value is converted to Integer at run time; a non-numeric value
                ' throws here.
                sCamID = Session("SCAMID")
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

        SourceJS = "<script language='javascript'>"
        SourceJS = SourceJS + "var sIP = '" + HttpUtility.JavaScriptStringEncode(SIP) + "';"
        SourceJS = SourceJS + "var sPort = '" + HttpUtility.JavaScriptStringEncode(SPORT) + "';"
        ' sCamID is an Integer, so it is concatenated without JavaScript string encoding.
        SourceJS = SourceJS & "var sCamID = '" & sCamID & "';"
        SourceJS = SourceJS + "var sID = '" + HttpUtility.JavaScriptStringEncode(sID) + "';"
        SourceJS = SourceJS + "var sPassword = '" + HttpUtility.JavaScriptStringEncode(sPassword) + "';"
        SourceJS = SourceJS + "var sCamName = '" + HttpUtility.JavaScriptStringEncode(sCamName) + "';"

        SourceJS = SourceJS + "</script>"
        ' The key "SetVar2" identifies this block, so registering it again under the same key has
        ' no further effect.
        Page.RegisterClientScriptBlock("SetVar2", SourceJS)
    End Sub


#End Region

End Class
