' Stands in for the Suprema BioStar SDK wrapper class BSSDK (BS_* functions over BS_SDK.dll and
' the BEUserHdr user header of BioEntry Plus readers), which the fingerprint utility and the
' Suprema enrolment page call. Plain stand-in of the readers: BS_OpenSocket succeeds for a reader
' address on this machine (127.0.0.1, localhost, ::1) and fails otherwise; each reader, keyed by
' address and port, keeps its users (header and template bytes) in a Shared store, so that what
' one request enrols a later one reads back within the site process. BS_ScanTemplate stands for
' a finger put on the reader: it gives a new 384-byte template each time. Results are 0 on
' success, as in the SDK.
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Public Class BSSDK
    Public Const BS_SUCCESS As Integer = 0
    Public Const BS_ERR_CANNOT_OPEN_SOCKET As Integer = -101
    Public Const BS_ERR_INVALID_HANDLE As Integer = -108
    Public Const BS_ERR_NOT_FOUND As Integer = -306
    Private Const TEMPLATE_SIZE As Integer = 384

    <StructLayout(LayoutKind.Sequential)>
    Public Structure BEUserHdr
        Public version As Integer
        Public userID As UInteger
        Public startTime As Integer
        Public expiryTime As Integer
        Public cardID As UInteger
        Public cardCustomID As Byte
        Public commandCardFlag As Byte
        Public cardFlag As Byte
        Public cardVersion As Byte
        Public adminLevel As UShort
        Public securityLevel As UShort
        Public accessGroupMask As UInteger
        Public numOfFinger As UShort
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> Public fingerChecksum As UShort()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=2)> Public isDuress As Byte()
        Public disabled As Integer
        Public opMode As Integer
        Public dualMode As Integer
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=17)> Public password As Byte()
    End Structure

    Private Class Reader
        Public ReadOnly Id As Integer
        Public Users As New SortedDictionary(Of UInteger, KeyValuePair(Of BEUserHdr, Byte()))
        Public Sub New(ByVal id As Integer)
            Me.Id = id
        End Sub
    End Class

    ' Readers by "address:port" and open handles, shared by every request of the site process.
    Private Shared ReadOnly Readers As New Dictionary(Of String, Reader)(StringComparer.OrdinalIgnoreCase)
    Private Shared ReadOnly OpenHandles As New Dictionary(Of Integer, Reader)
    Private Shared _nextHandle As Integer = 1
    Private Shared ReadOnly Rnd As New Random()

    Private Shared Function Find(ByVal handle As Integer) As Reader
        SyncLock Readers
            Dim r As Reader = Nothing
            OpenHandles.TryGetValue(handle, r)
            Return r
        End SyncLock
    End Function

    Public Shared Function BS_InitSDK() As Integer
        Return BS_SUCCESS
    End Function

    ' A handle for the UDP search of readers; no reader is attached to it.
    Public Shared Function BS_OpenInternalUDP(ByRef handle As Integer) As Integer
        SyncLock Readers
            handle = _nextHandle
            _nextHandle += 1
        End SyncLock
        Return BS_SUCCESS
    End Function

    Public Shared Function BS_CloseInternalUDP(ByVal handle As Integer) As Integer
        Return BS_SUCCESS
    End Function

    Public Shared Function BS_OpenSocket(ByVal ipAddr As String, ByVal port As Integer, ByRef handle As Integer) As Integer
        Dim host As String = If(ipAddr, "").Trim().ToLowerInvariant()
        If host = "localhost" OrElse host = "::1" Then host = "127.0.0.1"
        If host <> "127.0.0.1" Then Return BS_ERR_CANNOT_OPEN_SOCKET
        SyncLock Readers
            Dim key As String = host & ":" & port
            Dim r As Reader = Nothing
            If Not Readers.TryGetValue(key, r) Then
                r = New Reader(Readers.Count + 1)
                Readers(key) = r
            End If
            handle = _nextHandle
            _nextHandle += 1
            OpenHandles(handle) = r
        End SyncLock
        Return BS_SUCCESS
    End Function

    Public Shared Function BS_CloseSocket(ByVal handle As Integer) As Integer
        SyncLock Readers
            OpenHandles.Remove(handle)
        End SyncLock
        Return BS_SUCCESS
    End Function

    Public Shared Function BS_GetDeviceID(ByVal handle As Integer, ByRef deviceID As UInteger, ByRef deviceType As Integer) As Integer
        Dim r As Reader = Find(handle)
        If r Is Nothing Then Return BS_ERR_INVALID_HANDLE
        deviceID = CUInt(r.Id)
        deviceType = 1
        Return BS_SUCCESS
    End Function

    Public Shared Function BS_SetDeviceID(ByVal handle As Integer, ByVal deviceID As UInteger, ByVal deviceType As Integer) As Integer
        Return If(Find(handle) Is Nothing, BS_ERR_INVALID_HANDLE, BS_SUCCESS)
    End Function

    Public Shared Function BS_ScanTemplate(ByVal handle As Integer, ByVal templateData As Byte()) As Integer
        If Find(handle) Is Nothing Then Return BS_ERR_INVALID_HANDLE
        Dim scan(TEMPLATE_SIZE - 1) As Byte
        SyncLock Rnd
            Rnd.NextBytes(scan)
        End SyncLock
        Buffer.BlockCopy(scan, 0, templateData, 0, Math.Min(TEMPLATE_SIZE, templateData.Length))
        Return BS_SUCCESS
    End Function

    Public Shared Function BS_EnrollUserBEPlus(ByVal handle As Integer, ByVal userHdr As IntPtr, ByVal templateData As Byte()) As Integer
        Dim r As Reader = Find(handle)
        If r Is Nothing Then Return BS_ERR_INVALID_HANDLE
        Dim hdr As BEUserHdr = CType(Marshal.PtrToStructure(userHdr, GetType(BEUserHdr)), BEUserHdr)
        SyncLock r
            r.Users(hdr.userID) = New KeyValuePair(Of BEUserHdr, Byte())(hdr, If(templateData Is Nothing, New Byte() {}, CType(templateData.Clone(), Byte())))
        End SyncLock
        Return BS_SUCCESS
    End Function

    Public Shared Function BS_GetUserDBInfo(ByVal handle As Integer, ByRef numOfUser As Integer, ByRef numOfTemplate As Integer) As Integer
        Dim r As Reader = Find(handle)
        If r Is Nothing Then Return BS_ERR_INVALID_HANDLE
        SyncLock r
            numOfUser = r.Users.Count
            numOfTemplate = 0
            For Each u As KeyValuePair(Of BEUserHdr, Byte()) In r.Users.Values
                numOfTemplate += u.Key.numOfFinger
            Next
        End SyncLock
        Return BS_SUCCESS
    End Function

    ' Writes the headers of at most numOfUser users one after another at userHdr.
    Public Shared Function BS_GetAllUserInfoBEPlus(ByVal handle As Integer, ByVal userHdr As IntPtr, ByRef numOfUser As Integer) As Integer
        Dim r As Reader = Find(handle)
        If r Is Nothing Then Return BS_ERR_INVALID_HANDLE
        Dim size As Integer = Marshal.SizeOf(GetType(BEUserHdr))
        SyncLock r
            Dim n As Integer = 0
            For Each u As KeyValuePair(Of BEUserHdr, Byte()) In r.Users.Values
                If n >= numOfUser Then Exit For
                Marshal.StructureToPtr(u.Key, New IntPtr(userHdr.ToInt64() + n * size), False)
                n += 1
            Next
            numOfUser = n
            If n = 0 Then Return BS_ERR_NOT_FOUND
        End SyncLock
        Return BS_SUCCESS
    End Function

    Public Shared Function BS_GetUserBEPlus(ByVal handle As Integer, ByVal userID As UInteger, ByVal userHdr As IntPtr, ByVal templateData As Byte()) As Integer
        Dim r As Reader = Find(handle)
        If r Is Nothing Then Return BS_ERR_INVALID_HANDLE
        Dim u As KeyValuePair(Of BEUserHdr, Byte()) = Nothing
        SyncLock r
            If Not r.Users.TryGetValue(userID, u) Then Return BS_ERR_NOT_FOUND
        End SyncLock
        Marshal.StructureToPtr(u.Key, userHdr, False)
        Buffer.BlockCopy(u.Value, 0, templateData, 0, Math.Min(u.Value.Length, templateData.Length))
        Return BS_SUCCESS
    End Function

    Public Shared Function BS_DeleteAllUser(ByVal handle As Integer) As Integer
        Dim r As Reader = Find(handle)
        If r Is Nothing Then Return BS_ERR_INVALID_HANDLE
        SyncLock r
            r.Users.Clear()
        End SyncLock
        Return BS_SUCCESS
    End Function
End Class
