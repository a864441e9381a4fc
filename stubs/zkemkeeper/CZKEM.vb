' Stands in for the ZKTeco zkemkeeper COM SDK (CZKEM / CZKEMClass), which the fingerprint utility
' uses to send users and templates to ZK fingerprint terminals, read them back and delete them.
' Plain stand-in of the terminals: Connect_Net succeeds for a terminal address on this machine
' (127.0.0.1, localhost, ::1) and fails otherwise; each terminal, keyed by the address and port
' connected to, keeps its users (name, password, privilege, card number, verify style) and
' templates by finger in a Shared store, so that what one request sends a later one reads back
' within the site process. Batch and refresh calls apply nothing extra: every change is at once.
Imports System.Collections.Generic

Namespace zkemkeeper

    ''' <summary>
    ''' Each instance reaches one terminal's user table, which Connect_Net picks from the shared
    ''' store, and every change then goes through Run, which locks that table and sets the last
    ''' error to 1 on success or -100 on failure. GetAllUserInfo walks a copy taken by
    ''' ReadAllUserID, so changes made after that call do not show up in the walk. SetUserInfoEx and
    ''' SetUserTmpStr return False for an enroll number that has no user, so SetUserInfo must come
    ''' first. The card number is held per instance, so it is set before SetUserInfo and read after
    ''' GetAllUserInfo.
    ''' </summary>
    Public Class CZKEM
        Private Class User
            Public Name As String = ""
            Public Password As String = ""
            Public Privilege As Integer
            Public Enabled As Boolean = True
            Public CardNumber As String = "0"
            Public VerifyStyle As Integer
            Public Templates As New SortedDictionary(Of Integer, String)
        End Class

        Private Class Device
            Public Users As New SortedDictionary(Of Integer, User)
        End Class

        ' Terminals by "address:port", shared by every request of the site process.
        Private Shared ReadOnly Devices As New Dictionary(Of String, Device)(StringComparer.OrdinalIgnoreCase)

        Private _device As Device
        Private _lastError As Integer
        Private _cardNumber As String = "0"
        Private _readList As List(Of KeyValuePair(Of Integer, User))
        Private _readIndex As Integer

        Public Function Connect_Net(ByVal IPAdd As String, ByVal Portl As Integer) As Boolean
            Dim host As String = If(IPAdd, "").Trim().ToLowerInvariant()
            If host = "localhost" OrElse host = "::1" Then host = "127.0.0.1"
            If host <> "127.0.0.1" Then
                _device = Nothing
                _lastError = -1
                Return False
            End If
            SyncLock Devices
                Dim key As String = host & ":" & Portl
                If Not Devices.TryGetValue(key, _device) Then
                    _device = New Device()
                    Devices(key) = _device
                End If
            End SyncLock
            _lastError = 1
            Return True
        End Function

        Public Sub Disconnect()
            _device = Nothing
        End Sub

        ' Runs f on the connected terminal's users under its lock; False (error -1) when not connected.
        Private Function Run(ByVal f As Func(Of SortedDictionary(Of Integer, User), Boolean)) As Boolean
            If _device Is Nothing Then
                _lastError = -1
                Return False
            End If
            SyncLock _device
                Dim ok As Boolean = f(_device.Users)
                _lastError = If(ok, 1, -100)
                Return ok
            End SyncLock
        End Function

        Public Function EnableDevice(ByVal dwMachineNumber As Integer, ByVal bFlag As Boolean) As Boolean
            Return Run(Function(u) True)
        End Function

        Public Function BeginBatchUpdate(ByVal dwMachineNumber As Integer, ByVal UpdateFlag As Integer) As Boolean
            Return Run(Function(u) True)
        End Function

        Public Function BatchUpdate(ByVal dwMachineNumber As Integer) As Boolean
            Return Run(Function(u) True)
        End Function

        Public Function RefreshData(ByVal dwMachineNumber As Integer) As Boolean
            Return Run(Function(u) True)
        End Function

        Public Function ReadAllUserID(ByVal dwMachineNumber As Integer) As Boolean
            Return Run(Function(u)
                           _readList = New List(Of KeyValuePair(Of Integer, User))(u)
                           _readIndex = 0
                           Return True
                       End Function)
        End Function

        Public Function ReadAllTemplate(ByVal dwMachineNumber As Integer) As Boolean
            Return Run(Function(u) True)
        End Function

        ' Returns the next user of the list read by ReadAllUserID; False after the last one.
        Public Function GetAllUserInfo(ByVal dwMachineNumber As Integer, ByRef dwEnrollNumber As Integer, ByRef Name As String, ByRef Password As String, ByRef Privilege As Integer, ByRef Enabled As Boolean) As Boolean
            If _device Is Nothing OrElse _readList Is Nothing OrElse _readIndex >= _readList.Count Then
                _lastError = If(_device Is Nothing, -1, 0)
                Return False
            End If
            Dim p As KeyValuePair(Of Integer, User) = _readList(_readIndex)
            _readIndex += 1
            dwEnrollNumber = p.Key
            Name = p.Value.Name
            Password = p.Value.Password
            Privilege = p.Value.Privilege
            Enabled = p.Value.Enabled
            _cardNumber = p.Value.CardNumber
            _lastError = 1
            Return True
        End Function

        Public Function GetStrCardNumber(ByRef ACardNumber As String) As Boolean
            ACardNumber = _cardNumber
            Return True
        End Function

        ' The card number given here is stored with the next SetUserInfo.
        Public Function SetStrCardNumber(ByVal ACardNumber As String) As Boolean
            _cardNumber = If(ACardNumber, "0")
            Return True
        End Function

        Public Function SetUserInfo(ByVal dwMachineNumber As Integer, ByVal dwEnrollNumber As Integer, ByVal Name As String, ByVal Password As String, ByVal Privilege As Integer, ByVal Enabled As Boolean) As Boolean
            Return Run(Function(u)
                           Dim usr As User = Nothing
                           If Not u.TryGetValue(dwEnrollNumber, usr) Then
                               usr = New User()
                               u(dwEnrollNumber) = usr
                           End If
                           usr.Name = If(Name, "")
                           usr.Password = If(Password, "")
                           usr.Privilege = Privilege
                           usr.Enabled = Enabled
                           usr.CardNumber = _cardNumber
                           Return True
                       End Function)
        End Function

        Public Function SetUserInfoEx(ByVal dwMachineNumber As Integer, ByVal dwEnrollNumber As Integer, ByVal VerifyStyle As Integer, ByRef Reserved As Byte) As Boolean
            Return Run(Function(u)
                           Dim usr As User = Nothing
                           If Not u.TryGetValue(dwEnrollNumber, usr) Then Return False
                           usr.VerifyStyle = VerifyStyle
                           Return True
                       End Function)
        End Function

        Public Function GetUserTmpStr(ByVal dwMachineNumber As Integer, ByVal dwEnrollNumber As Integer, ByVal dwFingerIndex As Integer, ByRef TmpData As String, ByRef TmpLength As Integer) As Boolean
            Dim found As String = Nothing
            Dim ok As Boolean = Run(Function(u)
                                        Dim usr As User = Nothing
                                        Return u.TryGetValue(dwEnrollNumber, usr) AndAlso usr.Templates.TryGetValue(dwFingerIndex, found)
                                    End Function)
            If ok Then
                TmpData = found
                TmpLength = found.Length
            End If
            Return ok
        End Function

        Public Function SetUserTmpStr(ByVal dwMachineNumber As Integer, ByVal dwEnrollNumber As Integer, ByVal dwFingerIndex As Integer, ByVal TmpData As String) As Boolean
            Return Run(Function(u)
                           Dim usr As User = Nothing
                           If Not u.TryGetValue(dwEnrollNumber, usr) OrElse String.IsNullOrEmpty(TmpData) Then Return False
                           usr.Templates(dwFingerIndex) = TmpData
                           Return True
                       End Function)
        End Function

        Public Function DelUserTmp(ByVal dwMachineNumber As Integer, ByVal dwEnrollNumber As Integer, ByVal dwFingerIndex As Integer) As Boolean
            Return Run(Function(u)
                           Dim usr As User = Nothing
                           Return u.TryGetValue(dwEnrollNumber, usr) AndAlso usr.Templates.Remove(dwFingerIndex)
                       End Function)
        End Function

        ' BackupNumber: 0-9 one finger's template, 10 the password, 11 and 13 all templates,
        ' 12 the whole user.
        Public Function DeleteEnrollData(ByVal dwMachineNumber As Integer, ByVal dwEnrollNumber As Integer, ByVal dwEMachineNumber As Integer, ByVal dwBackupNumber As Integer) As Boolean
            Return Run(Function(u)
                           Dim usr As User = Nothing
                           If Not u.TryGetValue(dwEnrollNumber, usr) Then Return False
                           Select Case dwBackupNumber
                               Case 0 To 9
                                   Return usr.Templates.Remove(dwBackupNumber)
                               Case 10
                                   usr.Password = ""
                               Case 11, 13
                                   usr.Templates.Clear()
                               Case 12
                                   u.Remove(dwEnrollNumber)
                               Case Else
                                   Return False
                           End Select
                           Return True
                       End Function)
        End Function

        Public Function DeleteUserInfoEx(ByVal dwMachineNumber As Integer, ByVal dwEnrollNumber As Integer) As Boolean
            Return Run(Function(u) u.Remove(dwEnrollNumber))
        End Function

        ' DataFlag: 2 all templates, 5 all users with their templates; the other kinds of data
        ' (attendance and operation records) are not kept, so there is nothing to clear.
        Public Function ClearData(ByVal dwMachineNumber As Integer, ByVal DataFlag As Integer) As Boolean
            Return Run(Function(u)
                           If DataFlag = 5 Then u.Clear()
                           If DataFlag = 2 Then
                               For Each usr As User In u.Values
                                   usr.Templates.Clear()
                               Next
                           End If
                           Return True
                       End Function)
        End Function

        Public Function GetLastError(ByRef dwErrorCode As Integer) As Boolean
            dwErrorCode = _lastError
            Return True
        End Function
    End Class

    Public Class CZKEMClass
        Inherits CZKEM
    End Class

End Namespace
