Imports Verint.VideoSolutions.Business.Client
Imports Verint.VideoSolutions.Business.Common

''' <summary>
''' The still image of camera CAMID from the video server AURL (login ID, PASS), as LiveCamV shows it.
''' </summary>
Partial Public Class NextivaSnapshot
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim m_site As New NextivaSite()
        m_site.Initialize(Request.Params("AURL"))
        If m_site.Login(Request.Params("ID"), Request.Params("PASS")) Then
            Dim m_cameraManager As ICameraManager = TryCast(m_site.GetObject("730FFF56-0FD7-4AA1-BAC4-32C58E599DDE"), ICameraManager)
            For Each m_camera As ICamera In m_cameraManager.GetAllCameras
                If m_camera.ResourceID = Val(Request.Params("CAMID")) Then
                    Response.ContentType = "image/jpeg"
                    Response.BinaryWrite(Snapshot(m_camera))
                End If
            Next
            m_site.Logout()
        End If
    End Sub

    ''' <summary>The live image; the playback page gives the recorded one at DFROM.</summary>
    Protected Overridable Function Snapshot(ByVal m_camera As ICamera) As Byte()
        Return m_camera.GetSnapshot()
    End Function
End Class
