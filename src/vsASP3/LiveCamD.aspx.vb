Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Configuration
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebParts
Imports System.Web.UI.HtmlControls
Partial Public Class LiveCamD
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The player is written only on the first load; a postback writes nothing.
        If Not Page.IsPostBack Then
            ' As in LiveCamA, a "?" anywhere past the first character selects the database lookup,
            ' and no query string selects the session values.
            Dim l As Integer = Request.Url.ToString.IndexOf("?")
            If l > 0 Then
                Dim myConnection3 As SqlClient.SqlConnection
                myConnection3 = New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                myConnection3.Open()

                ' here is where your query goes. Im choosing a query string 
                Dim myCommand3 As SqlClient.SqlCommand = _
                    New SqlClient.SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamID", myConnection3)
                ' CamID carries a camera name, compared with Table16_02.
                myCommand3.Parameters.AddWithValue("@CamID", Convert.ToString(Request.Params("CamID")))

                Dim myReader3 As SqlClient.SqlDataReader

                ' here you execute the query and put the results in a reader
                myReader3 = myCommand3.ExecuteReader()

                ' The first matching row is stored in the session, so a later request without a
                ' query string (the Else branch) reuses the same server and login. DFServerName
                ' holds Table11_01, the column used by the join.
                If myReader3.Read Then
                    Session("DFServerName") = myReader3.Item("Table11_01").ToString
                    Session("DFServerIP") = myReader3.Item("Table11_02").ToString
                    Session("DFServerPort") = myReader3.Item("Table11_03").ToString
                    Session("SID") = myReader3.Item("Table11_05").ToString
                    Session("SPASS") = myReader3.Item("Table11_06").ToString
                    Session("SCAMNAME") = Convert.ToString(Request.Params("CamID"))
                End If

                myReader3.Close()
                myConnection3.Close()

                ' The user ID and password are UTF-8 encoded and then Base64 encoded into the
                ' connection string; for example, "admin" becomes "YWRtaW4=".
                Dim aid = System.Text.Encoding.UTF8.GetBytes(Convert.ToString(Session("SID")))
                Dim pass = System.Text.Encoding.UTF8.GetBytes(Convert.ToString(Session("SPASS")))

                Dim playerObject = ""
                ' The connection string is comma-separated KEY:value pairs: NA name, AD address,
                ' PO port, US and PW in Base64, and CM fixed at 1.
                Dim strPlayerConnection As String = "NA:" & Convert.ToString(Session("DFServerName")) & ",AD:" & Convert.ToString(Session("DFServerIP")) & ",PO:" & Convert.ToString(Session("DFServerPort")) & ",US:" & Convert.ToBase64String(aid) & ",PW:" & Convert.ToBase64String(pass) & ",CM:1"

                ' This gives "NA:<camera name>,SV:<server name>"; with nothing in the session it
                ' is "NA:,SV:".
                Dim TestString1 As String = "NA:" & Session("SCAMNAME") & ",SV:" & Session("DFServerName") & ""

                playerObject += "<object classid='clsid:EAFD7012-D574-4C21-BB0B-EF6A7A96E70C' codebase='XDigiLive.OCX#6,3,0,0' width=780 height=600 align=center hspace=0 vspace=0>"
                ' Both built values pass through AttributeValue because they sit inside
                ' single-quoted attributes.
                playerObject += "<param name='ConnectionString' value='" & AttributeValue(strPlayerConnection) & "' />"
                playerObject += "<param name='Language' value='2' />"
                playerObject += "<param name='HideControls' value='0' />"
                playerObject += "<param name='AutoLoadScreenStyleID' value='1399' />"
                playerObject += "<param name='AutoLoadObjectType' value='0' />"
                playerObject += "<param name='AutoLoadObjectID' value='" & AttributeValue(TestString1) & "' />"
                playerObject += "</object>"

                ' Writing during Load puts the object markup ahead of the page's own rendered
                ' output.
                Response.Write(playerObject)


            Else
                ' This branch repeats the markup above using only session values. If none were
                ' stored, every field is empty, and the Base64 of an empty array is "".
                Dim aid = System.Text.Encoding.UTF8.GetBytes(Convert.ToString(Session("SID")))
                Dim pass = System.Text.Encoding.UTF8.GetBytes(Convert.ToString(Session("SPASS")))

                Dim playerObject = ""
                Dim strPlayerConnection As String = "NA:" & Convert.ToString(Session("DFServerName")) & ",AD:" & Convert.ToString(Session("DFServerIP")) & ",PO:" & Convert.ToString(Session("DFServerPort")) & ",US:" & Convert.ToBase64String(aid) & ",PW:" & Convert.ToBase64String(pass) & ",CM:1"

                Dim TestString1 As String = "NA:" & Session("SCAMNAME") & ",SV:" & Session("DFServerName") & ""

                playerObject += "<object classid='clsid:EAFD7012-D574-4C21-BB0B-EF6A7A96E70C' codebase='XDigiLive.OCX#6,3,0,0' width=780 height=600 align=center hspace=0 vspace=0>"
                playerObject += "<param name='ConnectionString' value='" & AttributeValue(strPlayerConnection) & "' />"
                playerObject += "<param name='Language' value='2' />"
                playerObject += "<param name='HideControls' value='0' />"
                playerObject += "<param name='AutoLoadScreenStyleID' value='1399' />"
                playerObject += "<param name='AutoLoadObjectType' value='0' />"
                playerObject += "<param name='AutoLoadObjectID' value='" & AttributeValue(TestString1) & "' />"
                playerObject += "</object>"
                Response.Write(playerObject)

            End If
        End If
    End Sub

    ''' <summary>
    ''' HtmlEncode escapes &amp;, &lt;, &gt; and double quotes. The Replace makes sure single
    ''' quotes, which delimit these attributes, also become &amp;#39;.
    ''' </summary>
    Private Shared Function AttributeValue(ByVal value As String) As String
        Return HttpUtility.HtmlEncode(value).Replace("'", "&#39;")
    End Function

End Class
