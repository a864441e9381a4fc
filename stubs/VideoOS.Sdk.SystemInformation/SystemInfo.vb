' Stands in for the Milestone XProtect SDK's VideoOS.Sdk.SystemInformation (SystemInfo, Camera,
' AuthenticationType), which the camera pages use to log in to a video server and list its
' cameras. Plain stand-in of a video server: the login succeeds when the server address is on
' this machine (127.0.0.1, localhost, ::1) and fails otherwise; a server that is logged in to
' exposes a small list of cameras ("[cam1] Camera 1", "[cam2] Camera 2"), whose ids are derived
' from the server address so that they stay the same from one request to the next.
Imports System.Collections.Generic
Imports System.Security.Cryptography
Imports System.Text

Namespace VideoOS.Sdk.SystemInformation

    Public Enum AuthenticationType
        [Default] = 0
        Basic = 1
        Windows = 2
        WindowsDefault = 3
    End Enum

    Public Class Camera
        Private ReadOnly _id As Guid
        Private ReadOnly _name As String

        Friend Sub New(ByVal id As Guid, ByVal name As String)
            _id = id
            _name = name
        End Sub

        Public ReadOnly Property Id() As Guid
            Get
                Return _id
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return _name
        End Function
    End Class

    Public Class SystemInfo
        Private Const CameraCount As Integer = 2
        Private ReadOnly _connected As Boolean
        Private ReadOnly _cameras As New List(Of Camera)

        Public Sub New(ByVal serverUrl As String, ByVal userName As String, ByVal password As String, ByVal authenticationType As AuthenticationType)
            Dim uri As Uri = Nothing
            If Not Uri.TryCreate(If(serverUrl, ""), UriKind.Absolute, uri) Then Return
            Dim host As String = uri.Host.Trim("["c, "]"c).ToLowerInvariant()
            _connected = (host = "127.0.0.1" OrElse host = "localhost" OrElse host = "::1")
            If Not _connected Then Return
            For i As Integer = 1 To CameraCount
                Dim hash As Byte() = MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(uri.Authority.ToLowerInvariant() & "/cam" & i))
                _cameras.Add(New Camera(New Guid(hash), "[cam" & i & "] Camera " & i))
            Next
        End Sub

        Public ReadOnly Property IsConnected() As Boolean
            Get
                Return _connected
            End Get
        End Property

        Public ReadOnly Property Cameras() As IList(Of Camera)
            Get
                Return _cameras
            End Get
        End Property
    End Class

End Namespace
