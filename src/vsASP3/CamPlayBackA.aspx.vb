Imports System.Data.SqlClient

''' <summary>
''' The Avigilon playback window: the camera and time the caller put in the session go to the viewer
''' control, as LiveCamA does for live video.
''' </summary>
Partial Public Class CamPlayBackA
    Inherits System.Web.UI.Page

    Protected WithEvents lblSave As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lbldoor As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblTransaction As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblDatetime As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtDoor As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtTransaction As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txtDateTime As Global.System.Web.UI.WebControls.TextBox

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim SIP As String = ""
        Dim SID As String = ""
        Dim SPASS As String = ""
        Dim SPORT As String = ""
        Dim SCAMID As String = ""
        Dim txt As String

        ' Only "pt-BR" in the Lang parameter switches the labels to Portuguese; any other value
        ' keeps the texts from the markup.
        If Request.Params("Lang") = "pt-BR" Then
            lblSave.Text = "Salvar"
            lbldoor.Text = "Porta :"
            lblTransaction.Text = "Evento :"
            lblDatetime.Text = "Data e Hora :"
        End If
        ' The caller leaves these three values in the session; a missing one leaves its box empty.
        txtDateTime.Text = Session("wTime")
        txtTransaction.Text = Session("wTransaction")
        txtDoor.Text = Session("wDoor")

        Dim SQLConn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Try
        SQLConn.Open()
        ' The camera name is matched against Table16_02, and the join brings in the server row of
        ' Table11 that belongs to it.
        Dim SQLcmd As SqlCommand = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", SQLConn)
        ' Appending "" turns a missing session value into an empty string, so the parameter always
        ' gets a string.
        SQLcmd.Parameters.AddWithValue("@CamName", Session("wCamName") & "")
        Dim dr As SqlDataReader = SQLcmd.ExecuteReader()
        ' Only the first matching row is used. With no match, all five values stay "" and the
        ' script below is still written with blank fields.
        If dr.Read Then
            SIP = dr("Table11_02").ToString
            SPORT = dr("Table11_03").ToString
            SCAMID = dr("Table16_03").ToString
            SID = dr("Table11_05").ToString
            SPASS = dr("Table11_06").ToString
        End If
        dr.Close()
        Finally
        SQLConn.Close()
        End Try

        ' The script sets the fields of the client-side avigilon object. User name, password and
        ' address are escaped for a single-quoted JavaScript string.
        txt = "<script language='javascript'>"
        txt += "avigilon.m_portno='" & SPORT & "';"
        txt += "avigilon.m_userName='" & HttpUtility.JavaScriptStringEncode(SID) & "';"
        txt += "avigilon.m_password='" & HttpUtility.JavaScriptStringEncode(SPASS) & "';"
        txt += "avigilon.m_ipaddress='" & HttpUtility.JavaScriptStringEncode(SIP) & "';"
        txt += "avigilon.m_CameraID='" & SCAMID & "' ;"
        ' The recorded time is the same session value that txtDateTime shows.
        txt += "avigilon.RecordedDateTime='" & Session("wTime") & "';"
        txt += "<" & "/script>"
        ' Registering a second block under the key "SetVar2" on the same page would be ignored,
        ' because only the first block per key is kept.
        Me.Page.RegisterClientScriptBlock("SetVar2", txt)
    End Sub

End Class
