Imports System.Data.SqlClient
Imports System.Drawing.Image
Imports Verint.VideoSolutions.Business.Client

Partial Class FalcoLook
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on every request, but the card photo lookup happens only on the first load; the camera
    ''' details are looked up again and sent to the page as script variables on each postback too.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Page.IsPostBack Then
            Dim sCardNo As String
            Dim sName As String

            Dim Rd As SqlClient.SqlDataReader
            sCardNo = Session.Item("fCardNo")
            sName = Session.Item("fCardName")
            Dim imgBytes() As Byte = Nothing

            Dim cn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Try
                cn.Open()
                Dim sSQL As String = "Select * from CardDB WHere CardNo=@CardNo"
                Dim Cm As New SqlClient.SqlCommand(sSQL, cn)
                ' A missing session card number is sent as an empty string, so the parameter value
                ' is never Nothing.
                Cm.Parameters.AddWithValue("@CardNo", If(sCardNo, ""))
                Rd = Cm.ExecuteReader
                ' Only the first matching row is used; with no row, imgBytes stays Nothing and
                ' Image1 keeps whatever URL the markup gave it.
                If Rd.Read Then
                    ' If Photo is DBNull the cast throws, the empty Catch swallows it, and the
                    ' image is left unchanged.
                    imgBytes = CType(Rd("Photo"), Byte())
                End If
                Rd.Close()
                If Not imgBytes Is Nothing Then
                    ' An empty byte array shows the placeholder picture; otherwise the photo is
                    ' served by a separate page keyed on the card number.
                    If imgBytes.Length < 1 Then
                        Image1.ImageUrl = "~/webimage/nophoto.jpg"
                    Else
                        Image1.ImageUrl = "~/Card/GetImage.aspx?CardNo=" + sCardNo
                    End If
                End If
            Catch ex As Exception


            Finally
                cn.Close()
            End Try

        End If

        '讀取camera對應的ＩＰ port
        Dim sUrl As String = "http://192.168.0.9:2005"
        Dim sID As String = "admin2"
        Dim sPassword As String = "PASSWORD_PLACEHOLDER"
        Dim sCamName As String = "[cam2] Camera 1"
        ' In VB a Nothing session item compares equal to "", so only a non-empty value replaces
        ' the default camera name.
        If Not Session.Item("wCamName") = "" Then
            sCamName = Session.Item("wCamName")
        End If

        Dim cn2 As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        ' There is no Catch, so a database error leaves Page_Load after Finally closes the
        ' connection.
        Try
        cn2.Open()
        Dim Cmm As New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", cn2)
        Cmm.Parameters.AddWithValue("@CamName", If(sCamName, ""))
        Dim rr As SqlDataReader
        rr = Cmm.ExecuteReader
        If rr.Read Then
            ' Host and port come from two columns of the first joined row; with no row, the
            ' defaults above stay.
            sUrl = "http://" + rr.Item("Table11_02").ToString + ":" + rr.Item("Table11_03").ToString
            sID = rr.Item("Table11_05").ToString
            sPassword = rr.Item("Table11_06").ToString

        End If
        rr.Close()
        Finally
        cn2.Close()
        End Try

        ' Convert.ToString turns a missing wTime into "", and encoding keeps quotes from ending
        ' the literal; each block needs its own key, since a repeated key is not registered again.
        Dim msg As String = "<script language='javascript'>var sTime = '" & System.Web.HttpUtility.JavaScriptStringEncode(Convert.ToString(Session.Item("wTime"))) & "';" & "</script>"
        Page.RegisterClientScriptBlock("email", msg)

        msg = "<script language='javascript'>var Url = '" + System.Web.HttpUtility.JavaScriptStringEncode(sUrl) + "';</script>"
        Page.RegisterClientScriptBlock("email2", msg)

        msg = "<script language='javascript'>var sID = '" + System.Web.HttpUtility.JavaScriptStringEncode(sID) + "';</script>"
        Page.RegisterClientScriptBlock("email3", msg)

        msg = "<script language='javascript'>var sPassword = '" + System.Web.HttpUtility.JavaScriptStringEncode(sPassword) + "';</script>"
        Page.RegisterClientScriptBlock("email4", msg)

        msg = "<script language='javascript'>var sCamName = '" + System.Web.HttpUtility.JavaScriptStringEncode(sCamName) + "';</script>"
        Page.RegisterClientScriptBlock("email5", msg)
    End Sub
End Class
