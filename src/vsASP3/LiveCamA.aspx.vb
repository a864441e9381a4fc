Imports System.Web.Profile
Imports System.Data.SqlClient

Partial Public Class LiveCamA
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim SIP As String = ""
        Dim SID As String = ""
        Dim SPASS As String = ""
        Dim SPORT As String = ""
        Dim ipos As Integer
        Dim txt As String
        Dim SCAMID As Integer = 1
        Dim SCAMNAME As String = ""

        ' IndexOf returns -1 when there is no "?", so any query string selects the database lookup
        ' and its absence selects the session values.
        ipos = Request.Url.ToString.IndexOf("?")
        If ipos > 0 Then
            Using SQLConn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            SQLConn.Open()
            Dim SQLcmd As SqlCommand = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", SQLConn)
            SQLcmd.Parameters.AddWithValue("@CamName", Convert.ToString(Request.Params("CamID")))
            Dim dr As SqlDataReader = SQLcmd.ExecuteReader()
            If dr.Read Then
                SIP = dr("Table11_02").ToString
                SPORT = dr("Table11_03").ToString
                ' SCAMID is an Integer, so the Table16_03 text is converted and must be numeric.
                ' It stays 1 when no row matches.
                SCAMID = dr("Table16_03").ToString
                SID = dr("Table11_05").ToString
                SPASS = dr("Table11_06").ToString
                SCAMNAME = Convert.ToString(Request.Params("CamID"))
            End If
            dr.Close()
            SQLConn.Close()
            End Using
        Else
            ' Each session value replaces its default only when it is present and non-empty; a
            ' missing entry compares equal to "".
            If Not Session("SIP") = "" Then
                SIP = Session("SIP")
            End If
            If Not Session("SPORT") = "" Then
                SPORT = Session("SPORT")
            End If
            If Not Session("SCAMID") = "" Then
                ' The session value is converted to Integer here as well, so it must hold a
                ' number.
                SCAMID = Session("SCAMID")
            End If
            If Not Session("SID") = "" Then
                SID = Session("SID")
            End If
            If Not Session("SPASS") = "" Then
                SPASS = Session("SPASS")
            End If
            If Not Session("SCAMNAME") = "" Then
                SCAMNAME = Session("SCAMNAME")
            End If
        End If
        ' The script is the same as the one in CamPlayBackA, without RecordedDateTime, so the
        ' viewer gets no recorded time.
        txt = "<script language='javascript'>"
        txt += "avigilon.m_portno='" & SPORT & "';"
        txt += "avigilon.m_userName='" & HttpUtility.JavaScriptStringEncode(SID) & "';"
        txt += "avigilon.m_password='" & HttpUtility.JavaScriptStringEncode(SPASS) & "';"
        txt += "avigilon.m_ipaddress='" & HttpUtility.JavaScriptStringEncode(SIP) & "';"
        txt += "avigilon.m_CameraID='" & SCAMID & "' ;"
        txt += "<" & "/script>"
        Me.Page.RegisterClientScriptBlock("SetVar2", txt)
    End Sub

End Class
