Imports System.Data.SqlClient

Partial Public Class LiveCam_ExacqVision
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' These fields are Protected, so the page's markup, which derives from this class, can read
    ''' them. They are plain fields and are not kept across postbacks.
    ''' </summary>
    Protected ServerName As String
    Protected LoginID As String
    Protected LoginPassword As String
    Protected CameraID As String
    Protected CameraName As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim conn As SqlConnection = Nothing
        Dim cmd As SqlCommand
        Try
            ' All work happens on the first request only. On a postback the fields stay Nothing
            ' and the text boxes keep what they already hold.
            If Not Page.IsPostBack Then
                ' There are two input modes. Given "CamTriID", the server and login details come
                ' from the database. Otherwise every value has to be passed in the request.
                If Not Request.Params("CamTriID") Is Nothing Then
                    conn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                    conn.Open()
                    cmd = New SqlCommand("select *,'http://' + Table11_02 + ':' + Table11_04 as aURL from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamTriID", conn)
                    cmd.Parameters.AddWithValue("@CamTriID", Request.Params("CamTriID").ToString)
                    Dim dr As SqlDataReader = cmd.ExecuteReader
                    If dr.Read Then
                        ServerName = dr("Table11_01").ToString
                        ' The camera name is taken from the request, while the camera ID comes
                        ' from the joined row. If no row matches, all five fields stay Nothing.
                        CameraName = Request.Params("CamTriID").ToString
                        CameraID = dr("Table16_03").ToString
                        LoginID = dr("Table11_05").ToString
                        LoginPassword = dr("Table11_06").ToString
                    End If
                    dr.Close()
                    conn.Close()
                Else
                    ' Request.Params searches the query string, the form, cookies and server
                    ' variables. If any of these keys is absent, ToString throws and the exception
                    ' reaches the caller through the Catch below.
                    ServerName = Request.Params("ServerName").ToString
                    LoginID = Request.Params("LoginID").ToString
                    LoginPassword = Request.Params("LoginPwd").ToString
                    CameraID = Request.Params("CamID").ToString
                    CameraName = Request.Params("CamName").ToString

                    txtCamServer.Text = Request.Params("ServerName").ToString
                    txtCamID.Text = Request.Params("CamID").ToString
                    txtCamName.Text = Request.Params("CamName").ToString
                    txtDoorName.Text = Request.Params("DoorName").ToString
                    txtDoorIP.Text = Request.Params("DoorIP").ToString
                    txtCardName.Text = Request.Params("CardName").ToString
                    txtCardNo.Text = Request.Params("CardNo").ToString
                End If
            End If
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, and the Finally block still
            ' runs.
            Throw
        Finally
            ' The connection may already be closed by the normal path. Calling Close again on a
            ' SqlConnection does not throw, so both paths can close it.
            If conn IsNot Nothing Then conn.Close()
        End Try

    End Sub
End Class
