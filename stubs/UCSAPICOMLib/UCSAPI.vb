' Stands in for the Virdi UCSAPI COM server library (UCSAPI / UCSAPIClass with its
' IServerUserData and ITerminalUserData parts), which the fingerprint utility uses to send users
' and templates to Virdi terminals, read them back and delete them. Plain stand-in of the
' terminals: each terminal, keyed by its terminal id, keeps its users (id, card id, name,
' password, flags, template bytes) in a Shared store, so that what one request sends a later one
' reads back within the site process. The SDK answers through events; here each call raises its
' event at once, before it returns:
'   ServerStart            -> EventTerminalConnected(TerminalID, TerminalIP) for every terminal
'                             already known in this process (any terminal id is one of this
'                             machine's terminals, known from its first use; before any use,
'                             terminal 1 is the one that connects)
'   AddUserToTerminal      -> EventAddUser(ClientID, TerminalID, UserID)
'   DeleteUserFromTerminal -> EventDeleteUser(ClientID, TerminalID, UserID)
'   DeleteAllUserFromTerminal -> EventDeleteAllUser(ClientID, TerminalID)
'   GetUserInfoListFromTerminal -> EventGetUserInfoList(ClientID, TerminalID) once per user, with
'                             TerminalUserData.UserID, UserName, UniqueID, CurrentIndex (1-based)
'                             and TotalNumber set (one event with both 0 when the terminal has
'                             no users)
'   GetUserDataFromTerminal -> EventGetUserData(ClientID, TerminalID) with the same properties
'                             and TerminalUserData.TextFIR (the template sent, as text) set
' ErrorCode is 0 after a call that succeeded, 1 when the user was not on the terminal.
Imports System.Collections.Generic

Namespace UCSAPICOMLib

    Public Interface IServerUserData
        Property UserID() As Long
        Property UniqueID() As String
        Property UserName() As String
        Property IsAdmin() As Integer
        Property IsIdentify() As Integer
        Property AccessGroup() As String
        Property Password() As String
        Property SecurityLevel() As Integer
        Property IsCheckSimilarFinger() As Integer
        Sub SetAuthType(ByVal AndOperation As Integer, ByVal Finger As Integer, ByVal FPCard As Integer, ByVal Password As Integer, ByVal Card As Integer, ByVal CardID As Integer)
        Sub SetCardData(ByVal CardNum As Integer, ByVal RFID As String)
        Sub SetFPSampleData(ByVal Reload As Boolean, ByVal ImageSize As Long, ByVal JPGSize As Long, ByVal TemplateData As Byte(), ByVal JPGData As Byte())
        Sub AddUserToTerminal(ByVal ClientID As Integer, ByVal TerminalID As Integer, ByVal IsOverwrite As Integer)
    End Interface

    Public Interface ITerminalUserData
        ReadOnly Property UserID() As Long
        ReadOnly Property UniqueID() As String
        ReadOnly Property UserName() As String
        ReadOnly Property CurrentIndex() As Integer
        ReadOnly Property TotalNumber() As Integer
        ReadOnly Property TextFIR() As String
        Sub DeleteAllUserFromTerminal(ByVal ClientID As Integer, ByVal TerminalID As Integer)
        Sub DeleteUserFromTerminal(ByVal ClientID As Integer, ByVal TerminalID As Integer, ByVal UserID As Long)
        Sub GetUserInfoListFromTerminal(ByVal ClientID As Integer, ByVal TerminalID As Integer)
        Sub GetUserDataFromTerminal(ByVal ClientID As Integer, ByVal TerminalID As Integer, ByVal UserID As Integer)
    End Interface

    Public Class UCSAPI
        Private Class TermUser
            Public UserID As Long
            Public UniqueID As String = ""
            Public UserName As String = ""
            Public Password As String = ""
            Public IsAdmin As Integer
            Public IsIdentify As Integer
            Public AccessGroup As String = ""
            Public SecurityLevel As Integer
            Public AuthType As Integer() = New Integer(5) {}
            Public CardData As New List(Of String)
            Public Template As New List(Of Byte)
        End Class

        ' Terminals by terminal id, shared by every request of the site process.
        Private Shared ReadOnly Terminals As New Dictionary(Of Integer, SortedDictionary(Of Long, TermUser))

        Private Shared Function Terminal(ByVal id As Integer) As SortedDictionary(Of Long, TermUser)
            Dim t As SortedDictionary(Of Long, TermUser) = Nothing
            If Not Terminals.TryGetValue(id, t) Then
                t = New SortedDictionary(Of Long, TermUser)
                Terminals(id) = t
            End If
            Return t
        End Function

        Public Event EventTerminalConnected(ByVal TerminalID As Integer, ByVal TerminalIP As String)
        Public Event EventAddUser(ByVal ClientID As Integer, ByVal TerminalID As Integer, ByVal UserID As Long)
        Public Event EventDeleteUser(ByVal ClientID As Integer, ByVal TerminalID As Integer, ByVal UserID As Long)
        Public Event EventDeleteAllUser(ByVal ClientID As Integer, ByVal TerminalID As Integer)
        Public Event EventGetUserInfoList(ByVal ClientID As Integer, ByVal TerminalID As Integer)
        Public Event EventGetUserData(ByVal ClientID As Integer, ByVal TerminalID As Integer)

        Private _errorCode As Integer
        Private ReadOnly _server As ServerPart
        Private ReadOnly _terminal As TerminalPart

        Public Sub New()
            _server = New ServerPart(Me)
            _terminal = New TerminalPart(Me)
        End Sub

        Public ReadOnly Property ErrorCode() As Integer
            Get
                Return _errorCode
            End Get
        End Property

        Public ReadOnly Property ServerUserData() As IServerUserData
            Get
                Return _server
            End Get
        End Property

        Public ReadOnly Property TerminalUserData() As ITerminalUserData
            Get
                Return _terminal
            End Get
        End Property

        Public Sub ServerStart(ByVal MaxTerminal As Integer, ByVal Port As Integer)
            Dim ids As List(Of Integer)
            SyncLock Terminals
                If Terminals.Count = 0 Then Terminal(1)
                ids = New List(Of Integer)(Terminals.Keys)
            End SyncLock
            _errorCode = 0
            For Each id As Integer In ids
                RaiseEvent EventTerminalConnected(id, "127.0.0.1")
            Next
        End Sub

        ''' <summary>
        ''' Only sets ErrorCode to 0, unlike the real server, which stops; no terminal is dropped
        ''' from the Shared store, so a later ServerStart reports the same terminals again.
        ''' </summary>
        Public Sub ServerStop()
            _errorCode = 0
        End Sub

        Private Class ServerPart
            Implements IServerUserData
            Private ReadOnly _api As UCSAPI
            Private _user As New TermUser()

            Public Sub New(ByVal api As UCSAPI)
                _api = api
            End Sub

            Public Property UserID() As Long Implements IServerUserData.UserID
            Public Property UniqueID() As String Implements IServerUserData.UniqueID
            Public Property UserName() As String Implements IServerUserData.UserName
            Public Property IsAdmin() As Integer Implements IServerUserData.IsAdmin
            Public Property IsIdentify() As Integer Implements IServerUserData.IsIdentify
            Public Property AccessGroup() As String Implements IServerUserData.AccessGroup
            Public Property Password() As String Implements IServerUserData.Password
            Public Property SecurityLevel() As Integer Implements IServerUserData.SecurityLevel
            Public Property IsCheckSimilarFinger() As Integer Implements IServerUserData.IsCheckSimilarFinger

            Public Sub SetAuthType(ByVal AndOperation As Integer, ByVal Finger As Integer, ByVal FPCard As Integer, ByVal Password As Integer, ByVal Card As Integer, ByVal CardID As Integer) Implements IServerUserData.SetAuthType
                _user.AuthType = New Integer() {AndOperation, Finger, FPCard, Password, Card, CardID}
            End Sub

            Public Sub SetCardData(ByVal CardNum As Integer, ByVal RFID As String) Implements IServerUserData.SetCardData
                _user.CardData.Add(If(RFID, ""))
            End Sub

            ' Reload starts the user's templates anew; otherwise the finger is added to them.
            Public Sub SetFPSampleData(ByVal Reload As Boolean, ByVal ImageSize As Long, ByVal JPGSize As Long, ByVal TemplateData As Byte(), ByVal JPGData As Byte()) Implements IServerUserData.SetFPSampleData
                If Reload Then _user.Template.Clear()
                If TemplateData IsNot Nothing Then _user.Template.AddRange(TemplateData)
            End Sub

            ' Stores the user built by the setters on the terminal, then starts a new one.
            Public Sub AddUserToTerminal(ByVal ClientID As Integer, ByVal TerminalID As Integer, ByVal IsOverwrite As Integer) Implements IServerUserData.AddUserToTerminal
                Dim u As TermUser = _user
                u.UserID = UserID
                u.UniqueID = If(UniqueID, "")
                u.UserName = If(UserName, "")
                u.Password = If(Password, "")
                u.IsAdmin = IsAdmin
                u.IsIdentify = IsIdentify
                u.AccessGroup = If(AccessGroup, "")
                u.SecurityLevel = SecurityLevel
                SyncLock Terminals
                    Terminal(TerminalID)(u.UserID) = u
                End SyncLock
                _user = New TermUser()
                _api._errorCode = 0
                _api.RaiseAddUser(ClientID, TerminalID, UserID)
            End Sub
        End Class

        Private Sub RaiseAddUser(ByVal clientID As Integer, ByVal terminalID As Integer, ByVal userID As Long)
            RaiseEvent EventAddUser(clientID, terminalID, userID)
        End Sub

        Private Class TerminalPart
            Implements ITerminalUserData
            Private ReadOnly _api As UCSAPI
            Private _current As New TermUser()
            Private _index As Integer
            Private _total As Integer

            Public Sub New(ByVal api As UCSAPI)
                _api = api
            End Sub

            Public ReadOnly Property UserID() As Long Implements ITerminalUserData.UserID
                Get
                    Return _current.UserID
                End Get
            End Property

            Public ReadOnly Property UniqueID() As String Implements ITerminalUserData.UniqueID
                Get
                    Return _current.UniqueID
                End Get
            End Property

            Public ReadOnly Property UserName() As String Implements ITerminalUserData.UserName
                Get
                    Return _current.UserName
                End Get
            End Property

            Public ReadOnly Property CurrentIndex() As Integer Implements ITerminalUserData.CurrentIndex
                Get
                    Return _index
                End Get
            End Property

            Public ReadOnly Property TotalNumber() As Integer Implements ITerminalUserData.TotalNumber
                Get
                    Return _total
                End Get
            End Property

            Public ReadOnly Property TextFIR() As String Implements ITerminalUserData.TextFIR
                Get
                    Return Text.Encoding.UTF8.GetString(_current.Template.ToArray())
                End Get
            End Property

            Public Sub DeleteAllUserFromTerminal(ByVal ClientID As Integer, ByVal TerminalID As Integer) Implements ITerminalUserData.DeleteAllUserFromTerminal
                SyncLock Terminals
                    Terminal(TerminalID).Clear()
                End SyncLock
                _api._errorCode = 0
                _api.RaiseDeleteAll(ClientID, TerminalID)
            End Sub

            Public Sub DeleteUserFromTerminal(ByVal ClientID As Integer, ByVal TerminalID As Integer, ByVal UserID As Long) Implements ITerminalUserData.DeleteUserFromTerminal
                Dim found As Boolean
                SyncLock Terminals
                    found = Terminal(TerminalID).Remove(UserID)
                End SyncLock
                _api._errorCode = If(found, 0, 1)
                If found Then _api.RaiseDeleteUser(ClientID, TerminalID, UserID)
            End Sub

            Public Sub GetUserInfoListFromTerminal(ByVal ClientID As Integer, ByVal TerminalID As Integer) Implements ITerminalUserData.GetUserInfoListFromTerminal
                Dim users As List(Of TermUser)
                SyncLock Terminals
                    users = New List(Of TermUser)(Terminal(TerminalID).Values)
                End SyncLock
                _api._errorCode = 0
                _total = users.Count
                If users.Count = 0 Then
                    _current = New TermUser()
                    _index = 0
                    _api.RaiseGetUserInfoList(ClientID, TerminalID)
                End If
                For i As Integer = 0 To users.Count - 1
                    _current = users(i)
                    _index = i + 1
                    _api.RaiseGetUserInfoList(ClientID, TerminalID)
                Next
            End Sub

            Public Sub GetUserDataFromTerminal(ByVal ClientID As Integer, ByVal TerminalID As Integer, ByVal UserID As Integer) Implements ITerminalUserData.GetUserDataFromTerminal
                Dim u As TermUser = Nothing
                SyncLock Terminals
                    Terminal(TerminalID).TryGetValue(UserID, u)
                End SyncLock
                If u Is Nothing Then
                    _api._errorCode = 1
                    Return
                End If
                _api._errorCode = 0
                _current = u
                _index = 1
                _total = 1
                _api.RaiseGetUserData(ClientID, TerminalID)
            End Sub
        End Class

        Private Sub RaiseDeleteAll(ByVal clientID As Integer, ByVal terminalID As Integer)
            RaiseEvent EventDeleteAllUser(clientID, terminalID)
        End Sub

        Private Sub RaiseDeleteUser(ByVal clientID As Integer, ByVal terminalID As Integer, ByVal userID As Long)
            RaiseEvent EventDeleteUser(clientID, terminalID, userID)
        End Sub

        Private Sub RaiseGetUserInfoList(ByVal clientID As Integer, ByVal terminalID As Integer)
            RaiseEvent EventGetUserInfoList(clientID, terminalID)
        End Sub

        Private Sub RaiseGetUserData(ByVal clientID As Integer, ByVal terminalID As Integer)
            RaiseEvent EventGetUserData(clientID, terminalID)
        End Sub
    End Class

    Public Class UCSAPIClass
        Inherits UCSAPI
    End Class

End Namespace
