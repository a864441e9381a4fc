' Pushes card holders from the database onto the selected fingerprint terminals and reports
' progress through an optional late-bound callback. DownloadTmpValsato opens one SQL connection
' and fills a DataSet with a "Controller" table and a "Template" table of card holders. It then
' walks the ticked ChkBoxController items and, for each terminal that answers a ping and a network
' connect, writes every card holder as a user. Each user gets a PIN and a verify mode from the
' GetCard helpers. Progress text is picked by the culture in Session("DL"), and the callback's
' IsStopped flag is checked before each device and each record.
Imports System.Text
Imports System.Threading
Imports System.Data.SqlClient
Imports DevExpress
Imports DevExpress.Web.Data
Imports DevExpress.Web.ASPxGridView

Partial Public Class fingerprintUtility
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState
    ''' <summary>
    ''' Public constant 128; in this file its one use is as the mode code that verify mode 4 passes
    ''' to SetUserInfoEx.
    ''' </summary>
    Public Const MAX_DEVICE As Integer = 128

    ''' <summary>
    ''' e is typed Object, so UpdateProgress and IsStopped are bound at run time and any object
    ''' exposing them works; with e left as Nothing the method runs silently with no progress or
    ''' cancellation.
    ''' </summary>
    Public Sub DownloadTmpValsato(Optional ByVal selectedRecord As Boolean = False, Optional ByRef e As Object = Nothing)

        Dim DevicePINOk As Boolean
        Dim ConnStr As String = System.Configuration.ConfigurationManager.AppSettings("ConnStr")
        Dim conn As New SqlConnection(ConnStr)
        ' The connection is opened before both fills and closed only at the end of each branch, so
        ' it stays open while devices are contacted.
        conn.Open()

        Dim i, j As Integer
        Dim SDA, SDA2 As SqlDataAdapter
        Dim myds As DataSet
        Dim SQL As String
        ' Index is a running percentage that grows by 5 per step and 2 per record and wraps back
        ' to 1 once it reaches 100; for example, 95 plus 5 gives 100, which becomes 1.
        Dim Index As Integer = 0 'Progress bar % complete
        Dim MsgStr As String = ""
        Dim ErrorCode As Integer

        myds = New DataSet

        'Define the SQL query
        SQL = "select * from Table43 where Table43_05 = '1'"
        ' Only controllers whose Table43_05 column equals '1' are loaded into the "Controller"
        ' table.
        SDA = New SqlDataAdapter(SQL, conn)
        '----------------------------------------------

        'Open a recordset.
        'Fill the DataSet      
        SDA.Fill(myds, "Controller")
        '----------------------------------------------

        If Not (e Is Nothing) Then
            'Fix application freeze for non-selected devices
            Index = Index + 5
            If Index >= 100 Then
                Index = 1
                e.UpdateProgress(Index)
            End If
            'Fix application freeze for non-selected devices

            Select Case Session("DL").ToString
                Case "en-US"
                    e.UpdateProgress(Index, "Initial communication .. .")
                Case "pt-BR"
                    e.UpdateProgress(Index, "Comunicação inicial ...")
                Case "es-ES"
                    e.UpdateProgress(Index, "Comunicación inicial ....")
                Case "th-TH"
                    e.UpdateProgress(Index, "Initial communication .. .")
            End Select
        End If

        ' Holds an optional WHERE clause built from the grid selection; it stays empty when
        ' selectedRecord is False or nothing is selected.
        Dim CreateTmp As String = ""

        If selectedRecord Then 'Download selected template data only
            Dim Filter As String = ""
            If DataGrid.Selection.Count > 0 Then
                ' The selected Table47_01 keys are quoted and joined with commas; keys A and B
                ' give 'A','B', so the clause becomes " Where Table47_01 In('A','B')".
                Dim pkList As List(Of Object) = DataGrid.GetSelectedFieldValues(New String() {"Table47_01"})
                Dim sb As New System.Text.StringBuilder(pkList(0).ToString)
                If pkList.Count > 0 Then
                    For i = 0 To pkList.Count - 1
                        If i = 0 Then
                            Filter = Filter & "'" & pkList(i).ToString & "'"
                        Else
                            Filter = Filter & ",'" & pkList(i).ToString & "'"
                        End If
                    Next
                End If
            End If
            If Filter <> "" Then
                CreateTmp = " Where Table47_01 In(" & Filter & ")"
            End If
        End If

        SQL = "select * from Table47" & CreateTmp

        ' Each carddb row (Cardno, UserID, Name) becomes one user on every reachable selected
        ' terminal.
        SQL = "select Cardno,UserID,Name from carddb"
        SDA2 = New SqlDataAdapter(SQL, conn)
        '----------------------------------------------

        ' Open a recordset.
        ' Fill the DataSet  
        SDA2.Fill(myds, "Template")
        '----------------------------------------------

        Dim SelectedDevice As Integer = 0

        ' The number of ticked devices only decides between the "nothing selected" message and the
        ' device loop.
        For i = 0 To ChkBoxController.Items.Count - 1
            If ChkBoxController.Items(i).Selected Then
                SelectedDevice = SelectedDevice + 1
            End If
        Next

        ' With no device ticked, the message is shown at 98%, left visible for one second, and the
        ' bar is then cleared.
        If SelectedDevice = 0 Then
            If Not (e Is Nothing) Then
                'Fix application freeze for non-selected devices
                Index = 98
                Select Case Session("DL").ToString
                    Case "en-US"
                        e.UpdateProgress(Index, "No device selected to proceed ! ")
                    Case "pt-BR"
                        e.UpdateProgress(Index, "Nenhum dispositivo selecionado para continuar !")
                    Case "es-ES"
                        e.UpdateProgress(Index, "No hay ningún dispositivo seleccionado para continuar !")
                    Case "th-TH"
                        e.UpdateProgress(Index, "No device selected to proceed ! ")
                End Select
                Thread.Sleep(1000)
                e.UpdateProgress(0, "")
                'Fix application freeze for non-selected devices
            End If
            conn.Close()
        Else
            Dim CurrentValue As String

            DevicePINOk = False

            For i = 0 To ChkBoxController.Items.Count - 1

                If ChkBoxController.Items(i).Selected Then

                    ' Cancellation is checked before each device; stopping clears the bar and
                    ' skips the remaining devices.
                    If e IsNot Nothing AndAlso e.IsStopped Then
                        e.UpdateProgress(0, "")
                        Exit For
                    End If

                    CurrentValue = ChkBoxController.Items(i).Value.ToString
                    ' Item values must hold at least three comma-separated parts in the order
                    ' address, port, network; fewer parts make the indexing below throw.
                    Dim details() As String = CurrentValue.Split(",")

                    Dim CommuID As String = details(0)
                    Dim Port As String = details(1)
                    Dim Network As String = details(2)

                    If Not (e Is Nothing) Then
                        Index = Index + 5
                        If Index >= 100 Then
                            Index = 1
                        End If

                        Select Case Session("DL").ToString
                            Case "en-US"
                                e.UpdateProgress(Index, "Communicate with device : <" & CommuID & ">")
                            Case "pt-BR"
                                e.UpdateProgress(Index, "Comunique-se com o dispositivo: <" & CommuID & ">")
                            Case "es-ES"
                                e.UpdateProgress(Index, "Comunicarse con el dispositivo: <" & CommuID & ">")
                            Case "th-TH"
                                e.UpdateProgress(Index, "Communicate with device : <" & CommuID & ">")
                        End Select

                    End If

                    Dim axCZKEM1 As New zkemkeeper.CZKEM
                    ' A one-second ping screens out unreachable addresses before Connect_Net is
                    ' tried; Val turns a non-numeric port into 0.
                    Dim IsConnected As Boolean = My.Computer.Network.Ping(CommuID, 1000)

                    If IsConnected Then
                        IsConnected = axCZKEM1.Connect_Net(CommuID, Val(Port))
                    End If

                    If IsConnected Then

                        ' The terminal is disabled while users are written and re-enabled after
                        ' RefreshData once the record loop ends.
                        axCZKEM1.EnableDevice(1, False)
                        Dim UserID As String
                        Dim Name As String
                        Dim CardNo As String
                        Dim BCardNo As Long

                        For j = 0 To myds.Tables("Template").Rows.Count - 1
                            ' Cancellation is also checked before each record; the device is
                            ' disconnected, and errors from that are ignored, before the loop
                            ' exits.
                            If e IsNot Nothing AndAlso e.IsStopped Then
                                Try
                                    axCZKEM1.Disconnect()
                                    axCZKEM1 = Nothing
                                Catch ex As Exception
                                End Try
                                e.UpdateProgress(0, "")
                                Exit For
                            End If

                            CardNo = myds.Tables("Template").Rows(j)("CardNo").ToString
                            Name = myds.Tables("Template").Rows(j)("Name").ToString
                            UserID = myds.Tables("Template").Rows(j)("UserID").ToString

                            ' UserID is overwritten with the numeric value of the card number; for
                            ' example, "00123" becomes "123".
                            UserID = Val(CardNo)

                            ' Card numbers above Int32.MaxValue keep the first four bytes of their
                            ' 64-bit form, read as a signed Int32; on a little-endian machine
                            ' 4294967295 gives bytes FF FF FF FF and so -1.
                            If Val(CardNo) > Int32.MaxValue Then
                                BCardNo = BitConverter.ToInt32(BitConverter.GetBytes(CLng(Val(CardNo))), 0)
                            Else
                                BCardNo = Val(CardNo)
                            End If

                            ' BCardNo keeps the id worked out above when ZKMIFARE is "NO" in any
                            ' letter case, otherwise it is the value from GetCardFPUserID.
                            If UCase(System.Configuration.ConfigurationManager.AppSettings("ZKMIFARE")) <> "NO" Then
                                BCardNo = GetCardFPUserID(CardNo)
                            End If

                            If Not (e Is Nothing) Then
                                ' Each record advances the bar by 2 and wraps to 1 at 100 in the
                                ' same way as the device steps.
                                Index = Index + 2
                                If Index >= 100 Then
                                    Index = 1
                                    e.UpdateProgress(Index)
                                End If

                                Select Case Session("DL").ToString
                                    Case "en-US"
                                        e.UpdateProgress(Index, "Reading Templete No : <" & myds.Tables("Template").Rows(j)("CardNo").ToString & "> ")
                                    Case "pt-BR"
                                        e.UpdateProgress(Index, "Leitura de impressões digitais : <" & myds.Tables("Template").Rows(j)("CardNo").ToString & "> ")
                                    Case "es-ES"
                                        e.UpdateProgress(Index, "Lectura de huellas digitales : <" & myds.Tables("Template").Rows(j)("CardNo").ToString & "> ")
                                    Case "th-TH"
                                        e.UpdateProgress(Index, "Reading Templete No : <" & myds.Tables("Template").Rows(j)("CardNo").ToString & "> ")
                                End Select

                            End If

                            ' The card number is staged first so that the SetUserInfo call right
                            ' after stores it with the user whose id is BCardNo, along with the
                            ' name and the PIN from GetCardPin. CInt throws OverflowException if
                            ' BCardNo lies outside the Int32 range.
                            axCZKEM1.SetStrCardNumber(Val(CardNo))
                            If axCZKEM1.SetUserInfo(1, CInt(BCardNo), Name, GetCardPin(CardNo), 0, True) Then

                                Try
                                    ' Modes 0 to 8 from GetCardFPMode map to fixed codes sent with
                                    ' SetUserInfoEx; any other mode sends nothing, and exceptions
                                    ' from this step are swallowed so the record loop goes on.
                                    Select Case GetCardFPMode(CardNo)
                                        Case 0
                                            axCZKEM1.SetUserInfoEx(1, CInt(BCardNo), 129, 0)
                                        Case 1
                                            axCZKEM1.SetUserInfoEx(1, CInt(BCardNo), 137, 0)
                                        Case 2
                                            axCZKEM1.SetUserInfoEx(1, CInt(BCardNo), 138, 0)
                                        Case 3
                                            axCZKEM1.SetUserInfoEx(1, CInt(BCardNo), 140, 0)
                                        Case 4
                                            axCZKEM1.SetUserInfoEx(1, CInt(BCardNo), MAX_DEVICE, 0)
                                        Case 5
                                            axCZKEM1.SetUserInfoEx(1, CInt(BCardNo), 133, 0)
                                        Case 6
                                            axCZKEM1.SetUserInfoEx(1, CInt(BCardNo), 135, 0)
                                        Case 7
                                            axCZKEM1.SetUserInfoEx(1, CInt(BCardNo), 132, 0)
                                        Case 8
                                            axCZKEM1.SetUserInfoEx(1, CInt(BCardNo), 131, 0)
                                    End Select
                                Catch ex As Exception
                                End Try

                            Else
                                ' On a failed write, the device error code is read, the device is
                                ' re-enabled and the code is shown for one second; the loop then
                                ' carries on with the next record.
                                axCZKEM1.GetLastError(ErrorCode)
                                MsgStr = ErrorCode.ToString
                                axCZKEM1.EnableDevice(1, True)
                                If Not (e Is Nothing) Then
                                    Index = Index + 5
                                    If Index >= 100 Then
                                        Index = 1
                                        e.UpdateProgress(Index)
                                    End If
                                    e.UpdateProgress(Index, "Operation failed,ErrorCode=" & ErrorCode.ToString & " <" & CommuID & "> ")
                                    Thread.Sleep(1000)
                                End If
                            End If

                        Next
                        ' RefreshData makes the terminal pick up the users written above before it
                        ' is enabled again.
                        axCZKEM1.RefreshData(1)
                        axCZKEM1.EnableDevice(1, True)

                    Else
                        'Error msg 
                        If Not (e Is Nothing) Then
                            'Fix application freeze for non-selected devices
                            Index = Index + 5

                            ' Connection failures advance the bar like any other step, and the
                            ' two-second sleep keeps the failure text visible before the next
                            ' device.
                            If Index >= 100 Then
                                Index = 1
                                e.UpdateProgress(Index)
                            End If

                            Select Case Session("DL").ToString
                                Case "en-US"
                                    e.UpdateProgress(Index, "Fail to connect Device : .<" & CommuID & "> ")
                                Case "pt-BR"
                                    e.UpdateProgress(Index, "Falha ao conectar dispositivos: .<" & CommuID & "> ")
                                Case "es-ES"
                                    e.UpdateProgress(Index, "Falla al comunicarse con controlador   : .<" & CommuID & "> ")
                                Case "th-TH"
                                    e.UpdateProgress(Index, "Fail to connect Device : .<" & CommuID & "> ")
                            End Select

                            Thread.Sleep(2000)
                            'Fix application freeze for non-selected devices
                        End If

                    End If

                    ' Disconnect runs for every ticked device whether or not the connect
                    ' succeeded.
                    axCZKEM1.Disconnect()
                    axCZKEM1 = Nothing
                End If
            Next
            ' Once all devices are done or stopped, the bar is cleared to 0 with empty text.
            If Not (e Is Nothing) Then
                e.UpdateProgress(0, "")
            End If
            conn.Close()
        End If

    End Sub

End Class
