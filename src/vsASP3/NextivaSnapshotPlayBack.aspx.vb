Imports Verint.VideoSolutions.Business.Common

''' <summary>
''' The recorded still image of camera CAMID at DFROM, as CamPlaybackV steps through them.
''' </summary>
Public Class NextivaSnapshotPlayBack
    Inherits NextivaSnapshot

    Protected Overrides Function Snapshot(ByVal m_camera As ICamera) As Byte()
        Return m_camera.GetSnapshot(CDate(Request.Params("DFROM")))
    End Function
End Class
