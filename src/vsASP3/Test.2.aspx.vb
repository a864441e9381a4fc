Partial Public Class Test
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' This emits a client script that sets fields on the client-side avigilon object and two time
    ''' variables. Every value is fixed in this method rather than read from the request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim stime As String
        Dim etime As String
        ' These strings are spliced as-is into single-quoted JavaScript literals, so they must not
        ' contain a single quote.
        stime = "01/12/2015 18:33:00"
        etime = "01/12/2015 18:53:00"

        Dim vScriptText As String = "<script language='javascript'>"
        vScriptText &= "avigilon.m_portno='';"
        vScriptText &= "avigilon.m_userName='USERNAME_PLACEHOLDER';"
        vScriptText &= "avigilon.m_password='PASSWORD_PLACEHOLDER';"
        vScriptText &= "avigilon.m_ipaddress='203.0.113.29';"
        vScriptText &= "avigilon.m_CameraID='22' ;"
        vScriptText &= "avigilon.RecordedDateTime='" & stime & "';"
        vScriptText &= "var vstarttime = '" & stime & "';"
        vScriptText &= "var vendtime = '" & etime & "';"

        vScriptText &= "</script>"
        ' Registering under the key "SetVar2" means the block is written only once per page.
        Page.RegisterClientScriptBlock("SetVar2", vScriptText)

    End Sub

End Class
