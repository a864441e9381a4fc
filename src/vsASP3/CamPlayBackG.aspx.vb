Imports System
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class CamPlayBackG
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' On the first request only, switches the labels to Portuguese when the request's Lang value
    ''' is "pt-BR". If Lang is absent, ToString throws, and the empty Catch leaves the default label
    ''' text in place.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            Try
                If Page.Request("Lang").ToString = "pt-BR" Then
                    lblSave.Text = "Salvar"

                    lbldoor.Text = "Porta :"

                    lblTransaction.Text = "Evento :"

                    lblDatetime.Text = "Data e Hora :"
                End If
            Catch ex As Exception
            End Try
        End If
        ' This block runs on every request, including postbacks. It refills the text boxes from
        ' session and rebuilds the client script. Any failure writes the exception message into
        ' the response, and no script is emitted.
        Try
            txtDateTime.Text = Session("wTime")
            txtTransaction.Text = Session("wTransaction")
            txtDoor.Text = Session("wDoor")


            Dim sPrivateIP As String
            Dim sPrivatePort As String
            Dim sCamID As String
            Dim sPlayerID As String
            Dim sPlayerPassword As String
            Dim sCamName As String
            Dim sReadCamID As Integer

            sPrivateIP = ""
            sPrivatePort = ""
            sReadCamID = 0
            sPlayerID = ""
            sPlayerPassword = ""
            sCamName = ""

            Dim sTime As DateTime
            Dim strStartTime As String
            Dim strEndTime As String

            ' Session("wTime") is converted implicitly to DateTime. The window runs from one
            ' second before that moment up to the moment itself. In the format strings, "0" and
            ' "2" are not date specifiers, so "002" is copied literally: a time of 12:30:05 gives
            ' a start ending in "123004002" and an end ending in "123005002".
            sTime = Session("wTime")
            sTime = sTime.AddSeconds(-1)
            strStartTime = Format(sTime, "yyyyMMddHHmmss002")
            sTime = sTime.AddSeconds(1)
            strEndTime = Format(sTime, "yyyyMMddHHmmss002")


            ' A missing session value is Nothing, and Nothing = "" is True in VB string
            ' comparison, so the camera name stays "".
            If Not Session("wCamName") = "" Then
                sCamName = Session("wCamName")
            End If


            Dim conn2 As SqlConnection
            Dim sqlcmd2 As SqlCommand
            conn2 = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Try
            conn2.Open()
            ' Only the first row of the join is read. If no row matches the camera name, the empty
            ' defaults set above are emitted to the script.
            sqlcmd2 = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", conn2)
            sqlcmd2.Parameters.AddWithValue("@CamName", sCamName)
            Dim dr2 As SqlDataReader
            dr2 = sqlcmd2.ExecuteReader
            If dr2.Read Then
                sPrivateIP = dr2("Table11_02").ToString()
                sPrivatePort = dr2("Table11_04").ToString()
                sPlayerID = dr2("Table11_05").ToString()
                sPlayerPassword = dr2("Table11_06").ToString()
                ' The column text is converted implicitly to Integer. A non-numeric value throws
                ' here and is reported by the outer Catch.
                sReadCamID = dr2("Table16_03").ToString()
            End If
            dr2.Close()
            Finally
            ' The Finally block closes the connection even when the query or read throws.
            conn2.Close()
            End Try

            Dim ScriptStmt As String
            ' The values become global JavaScript variables for the client-side player. Each one
            ' passes through JsString, so it cannot end its quoted literal or the script element.
            ScriptStmt = "<script language='javascript'>"
            ScriptStmt = ScriptStmt & "var sTime = '" & JsString(Session("wTime")) & "';"
            ScriptStmt = ScriptStmt & "var vstarttime = '" & JsString(strStartTime) & "';"
            ScriptStmt = ScriptStmt & "var vendtime = '" & JsString(strEndTime) & "';"
            ScriptStmt = ScriptStmt & "var sIP = '" & JsString(sPrivateIP) & "';"
            ScriptStmt = ScriptStmt & "var sPort = '" & JsString(sPrivatePort) & "';"
            ScriptStmt = ScriptStmt & "var sCamID = '" & JsString(sReadCamID) & "';"
            ScriptStmt = ScriptStmt & "var sID = '" & JsString(sPlayerID) & "';"
            ScriptStmt = ScriptStmt & "var sPassword = '" & JsString(sPlayerPassword) & "';"
            ScriptStmt = ScriptStmt & "var sCamName = '" & JsString(sCamName) & "';"
            ScriptStmt = ScriptStmt & "</script>"
            Page.RegisterClientScriptBlock("KAKAKANPlay", ScriptStmt)

        Catch ex As Exception
            Response.Write(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Walks the string from its last character to its first. The i-th character from the right
    ''' adds 2^(i-1) when its Val is not 0, so "101" gives 1 + 4 = 5. Any character whose Val is 0,
    ''' such as a letter, counts as a zero bit.
    ''' </summary>
    Function Bin_To_Dec(ByVal Bin As String)
        Dim Decima As Double, Var As Integer, GetDecimal As Integer
        Var = Len(Bin)
        Decima = 0
        GetDecimal = 0

        For i As Integer = 1 To Var
            GetDecimal = Val(Mid(Bin, Var, 1))
            Var = Var - 1
            If Not GetDecimal = "0" Then
                Decima = Decima + (2 ^ (i - 1))
            End If
        Next
        Bin_To_Dec = Decima

    End Function

    Private Shared Function JsString(ByVal value As Object) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In Convert.ToString(value)
            Dim code As Integer = AscW(c)
            If c = "\"c Then
                sb.Append("\\")
            ElseIf code < 32 OrElse code = &H2028 OrElse code = &H2029 OrElse c = "'"c OrElse c = """"c OrElse c = "<"c OrElse c = ">"c OrElse c = "&"c Then
                sb.Append(String.Format("\u{0:x4}", code))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function


End Class
