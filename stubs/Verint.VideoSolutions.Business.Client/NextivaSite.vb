' Stands in for the Verint Nextiva SDK pieces the camera pages call: NextivaSite
' (Verint.VideoSolutions.Business.Client) and the camera manager it hands out, ICameraManager and
' ICamera (Verint.VideoSolutions.Business.Common). Plain stand-in of a video server: Login
' succeeds when the address given to Initialize ("tcp://host:port") is on this machine
' (127.0.0.1, localhost, ::1) and fails otherwise; the logged-in site's camera manager exposes a
' small list of cameras ("Camera 1", "Camera 2", resource ids 1 and 2), whose still images (live,
' or recorded at a time) are JPEG pictures marked with the camera's name and that time.
Imports System.Collections.Generic
Imports Verint.VideoSolutions.Business.Common

Namespace Verint.VideoSolutions.Business.Common

    Public Interface ICamera
        ReadOnly Property Name() As String
        ReadOnly Property ResourceID() As Integer
        Function GetSnapshot() As Byte()
        Function GetSnapshot(ByVal time As DateTime) As Byte()
    End Interface

    Public Interface ICameraManager
        Function GetAllCameras() As IList(Of ICamera)
    End Interface

End Namespace

Namespace Verint.VideoSolutions.Business.Client

    Public Class NextivaSite
        ' The object id the callers pass to GetObject for the camera manager.
        Private Const CameraManagerId As String = "730FFF56-0FD7-4AA1-BAC4-32C58E599DDE"
        Private _url As String = ""
        Private _loggedIn As Boolean

        Public Sub Initialize(ByVal url As String)
            _url = If(url, "")
        End Sub

        Public Function Login(ByVal userId As String, ByVal password As String) As Boolean
            Dim uri As Uri = Nothing
            If Not Uri.TryCreate(_url, UriKind.Absolute, uri) Then Return False
            Dim host As String = uri.Host.Trim("["c, "]"c).ToLowerInvariant()
            _loggedIn = (host = "127.0.0.1" OrElse host = "localhost" OrElse host = "::1")
            Return _loggedIn
        End Function

        Public Function GetObject(ByVal id As String) As Object
            If Not _loggedIn Then Throw New InvalidOperationException("Not logged in.")
            If String.Equals(id, CameraManagerId, StringComparison.OrdinalIgnoreCase) Then Return New CameraManager()
            Return Nothing
        End Function

        Public Sub Logout()
            _loggedIn = False
        End Sub

        Private Class CameraManager
            Implements ICameraManager

            Public Function GetAllCameras() As IList(Of ICamera) Implements ICameraManager.GetAllCameras
                Return New List(Of ICamera) From {New Cam("Camera 1", 1), New Cam("Camera 2", 2)}
            End Function
        End Class

        Private Class Cam
            Implements ICamera
            Private ReadOnly _name As String
            Private ReadOnly _id As Integer

            Public Sub New(ByVal name As String, ByVal id As Integer)
                _name = name
                _id = id
            End Sub

            Public ReadOnly Property Name() As String Implements ICamera.Name
                Get
                    Return _name
                End Get
            End Property

            Public ReadOnly Property ResourceID() As Integer Implements ICamera.ResourceID
                Get
                    Return _id
                End Get
            End Property

            Public Function GetSnapshot() As Byte() Implements ICamera.GetSnapshot
                Return GetSnapshot(DateTime.Now)
            End Function

            Public Function GetSnapshot(ByVal time As DateTime) As Byte() Implements ICamera.GetSnapshot
                Using bmp As New System.Drawing.Bitmap(320, 240), g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp), ms As New System.IO.MemoryStream()
                    g.Clear(System.Drawing.Color.DimGray)
                    g.DrawString(_name & vbCrLf & time.ToString("yyyy-MM-dd HH:mm:ss"), System.Drawing.SystemFonts.DefaultFont, System.Drawing.Brushes.White, 10, 10)
                    bmp.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                    Return ms.ToArray()
                End Using
            End Function
        End Class
    End Class

End Namespace
