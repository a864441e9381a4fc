Imports System.Data.SqlClient
Imports System.Threading
Imports System.Globalization
Imports System.Configuration

Partial Public Class CamPlayBack
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Picks the page culture from Session("DL"); a missing or empty value compares equal to "" in
    ''' Visual Basic, so both fall back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim sCultureName As String
        If Not (Session("DL") = "") Then
            sCultureName = Session("DL").ToString()
        Else
            sCultureName = "en-US"
        End If
        UICulture = sCultureName
        Culture = sCultureName

        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture, which
        ' number and date formatting needs; the UI culture can stay neutral.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(sCultureName)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(sCultureName)
        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The Portuguese captions are set only on the first request; postbacks do not set them
        ' again here.
        If (Me.Page.IsPostBack = False) Then
            If Session("DL") = "pt-BR" Then
                lblDoor.Text = "Porta :"
                lblTransaction.Text = "Evento :"
                lblDatetime.Text = "Data e Hora :"
            End If
        End If

        ' These run on every request, so the text boxes are refilled from the session each time.
        txtDateTime.Text = Session("wTime")
        txtTransaction.Text = Session("wTransaction")
        txtDoor.Text = Session("wDoor")

        ' These defaults are used when the query below finds no matching row.
        Dim strUrl As String = "http://192.168.0.9:2005"
        Dim sSID As String = "YOUR_USER_ID"
        Dim sPassword As String = "YOUR_PASSWORD"
        Dim sCamName As String = "[cam2] Camera 1"
        If Not (Session("wCamName") = "") Then
            sCamName = Session("wCamName")
        End If

        Dim dr1 As SqlDataReader
        Dim cmd1 As SqlCommand
        Dim conn1 As SqlConnection

        conn1 = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))


        Try
        conn1.Open()
        ' The camera name is passed as a parameter, and only the first matching row is read.
        cmd1 = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", conn1)
        cmd1.Parameters.AddWithValue("@CamName", sCamName)

        dr1 = cmd1.ExecuteReader()
        If dr1.Read() Then
            strUrl = "http://" + dr1("Table11_02").ToString() + ":" + dr1("Table11_03").ToString()
            sSID = dr1("Table11_05").ToString()
            sPassword = dr1("Table11_06").ToString()
        End If
        dr1.Close()
        Finally
        conn1.Close()
        End Try

        ' Each value becomes a JavaScript global under its own key, because a block is registered
        ' only once per key.
        Dim script As String = "<script language='javascript'>var sTime = '" & JsString(Session("wTime")) & "';" & "</script>"
        Me.Page.RegisterClientScriptBlock("email", script)

        script = "<script language='javascript'>var Url = '" & JsString(strUrl) & "';</script>"
        Me.Page.RegisterClientScriptBlock("email2", script)

        script = "<script language='javascript'>var sID = '" & JsString(sSID) & "';</script>"
        Me.Page.RegisterClientScriptBlock("email3", script)

        script = "<script language='javascript'>var sPassword = '" & JsString(sPassword) & "';</script>"
        Me.Page.RegisterClientScriptBlock("email4", script)

        script = "<script language='javascript'>var sCamName = '" & JsString(sCamName) & "';</script>"
        Me.Page.RegisterClientScriptBlock("email5", script)

    End Sub

    ''' <summary>
    ''' Makes a value fit inside a single-quoted JavaScript literal. Nothing becomes an empty
    ''' string.
    ''' </summary>
    Private Shared Function JsString(ByVal value As Object) As String
        Dim s As String = Convert.ToString(value)
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In s
            If (c >= "a"c AndAlso c <= "z"c) OrElse (c >= "A"c AndAlso c <= "Z"c) OrElse (c >= "0"c AndAlso c <= "9"c) OrElse c = " "c OrElse c = "."c OrElse c = ","c OrElse c = "-"c OrElse c = "_"c Then
                sb.Append(c)
            Else
                sb.Append("\u").Append(Convert.ToInt32(c).ToString("x4"))
            End If
        Next
        Return sb.ToString()
    End Function

End Class
