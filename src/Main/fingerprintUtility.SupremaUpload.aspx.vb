' Reads fingerprint users and their templates from each Suprema device ticked in ChkBoxController
' and gathers them into a table that is shown in the page's DataGrid. UploadTmpSuprema initializes
' the SDK and opens a UDP handle. For each selected device it opens a socket on m_Handle, reads
' the user count, fetches all user headers, then fetches each user's header and template, encoding
' the template as base64 into a row and optionally saving it through UpdateTmp. Progress messages
' in the session's display language go to the optional object e. The finished table is kept in
' Session("FingerTemplate") and bound to the grid.
Imports System.Threading
Imports System.Runtime.InteropServices
Imports BSSDK

Partial Public Class fingerprintUtility
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Template buffer that BS_GetUserBEPlus fills for one user. It is reallocated before every
    ''' user and shared across the whole loop.
    ''' </summary>
    Dim m_TemplateData() As Byte

    ''' <summary>
    ''' Set by BS_GetUserDBInfo for each device and overwritten by the next one. It sizes the header
    ''' array, the unmanaged buffer and the per-user loop.
    ''' </summary>
    Private m_NumOfUser As Integer
    Private m_NumOfTemplate As Integer

    ''' <summary>
    ''' When saveDB is True, each fetched template is also written through UpdateTmp. The object e
    ''' is late-bound and must offer UpdateProgress(Integer) and UpdateProgress(Integer, String)
    ''' plus IsStopped. When e is Nothing, no messages or pauses occur and Session("DL") is never
    ''' read.
    ''' </summary>
    Public Sub UploadTmpSuprema(ByVal saveDB As Boolean, Optional ByRef e As Object = Nothing)
        Dim i, checkedCount, udpHandle As Integer
        Dim prg As Integer = 0
        Dim pos As String
        Dim ip As String
        Dim port As String

        ' Rows get a ten-digit padded user ID in column 01, the card name in 02, the unpadded ID
        ' in 03 and the base64 template in 05. Columns 04 and 06 are never filled here.
        Dim TemplateSet As New DataTable("FingerTemplate")
        With TemplateSet
            .Columns.Add("Table47_01", GetType(String))
            .Columns.Add("Table47_02", GetType(String))
            .Columns.Add("Table47_03", GetType(String))
            .Columns.Add("Table47_04", GetType(String))
            .Columns.Add("Table47_05", GetType(String))
            .Columns.Add("Table47_06", GetType(String))
        End With

        Dim DataRow2 As DataRow
        If Not e Is Nothing Then
            ' The progress value climbs by 5 per message and wraps to 1 on reaching 100; for
            ' example, 95 plus 5 gives 100, which becomes 1.
            prg += 5
            If prg >= 100 Then
                prg = 1
                e.UpdateProgress(prg)
            End If
            ' Only these four language codes produce a message; any other value shows nothing.
            Select Case Session("DL").ToString
                Case "en-US"
                    e.UpdateProgress(prg, "Initial communication .. .")
                Case "pt-BR"
                    e.UpdateProgress(prg, "Comunicação inicial ...")
                Case "es-ES"
                    e.UpdateProgress(prg, "Comunicación inicial ....")
                Case "th-TH"
                    e.UpdateProgress(prg, "Initial communication .. .")
            End Select
        End If

        ' A nonzero result means the SDK failed to start. The progress is cleared and no UDP
        ' handle is opened, so nothing needs closing.
        Dim ret As Integer = BS_InitSDK   '/ / Initializes .
        If (ret <> 0) Then
            If Not e Is Nothing Then e.UpdateProgress(0, "")
        Else
            ' The UDP handle opened here is closed on the no-selection exit and after the device
            ' loop.
            ret = BS_OpenInternalUDP(udpHandle)
            If (ret <> 0) Then
                If Not e Is Nothing Then
                    prg += 5
                    If prg >= 100 Then
                        prg = 1
                        e.UpdateProgress(prg)
                    End If
                    Select Case Session("DL").ToString
                        Case "en-US"
                            e.UpdateProgress(prg, "Fail to Initial ! ")
                        Case "pt-BR"
                            e.UpdateProgress(prg, "Falha inicial !  ")
                        Case "es-ES"
                            e.UpdateProgress(prg, "Falla inicial  ! . ")
                        Case "th-TH"
                            e.UpdateProgress(prg, "Fail to Initial !  ")
                    End Select
                    Thread.Sleep(2000)
                End If
            Else

                '--Check Device
                checkedCount = 0
                ' Selections are counted first so an empty selection can exit before any device is
                ' contacted.
                For i = 0 To ChkBoxController.Items.Count - 1 Step 1
                    If ChkBoxController.Items(i).Selected = True Then
                        checkedCount += 1
                    End If
                Next
                '--No Device Select
                If checkedCount = 0 Then
                    If Not e Is Nothing Then
                        ' The value is pinned at 98 so the message shows as nearly complete before
                        ' the bar is reset to 0.
                        prg = 98
                        Select Case Session("DL").ToString
                            Case "en-US"
                                e.UpdateProgress(prg, "No device selected to proceed ! ")
                            Case "pt-BR"
                                e.UpdateProgress(prg, "Nenhum dispositivo selecionado para continuar !")
                            Case "es-ES"
                                e.UpdateProgress(prg, "No hay ningún dispositivo seleccionado para continuar !")
                            Case "th-TH"
                                e.UpdateProgress(prg, "No device selected to proceed ! ")
                        End Select
                        Thread.Sleep(1000)
                        e.UpdateProgress(0, "")
                    End If
                    BS_CloseInternalUDP(udpHandle)
                    Exit Sub
                End If

                For i = 0 To ChkBoxController.Items.Count - 1 Step 1
                    If ChkBoxController.Items(i).Selected = True Then
                        ' A stop request is checked only before each selected device, so it takes
                        ' effect at the next device. Leaving the loop still closes the UDP handle
                        ' and binds the rows collected so far.
                        If Not e Is Nothing AndAlso e.IsStopped Then
                            e.UpdateProgress(0, "")
                            Exit For
                        End If

                        Dim tmp As String = ""
                        ip = ""
                        pos = ""
                        port = ""
                        Dim chk As Boolean = False

                        tmp = ChkBoxController.Items(i).Value.ToString
                        ' Each item value is expected as "ip,port,pos". A value with fewer than
                        ' three comma-separated parts throws here, outside any Try.
                        Dim parts() As String = tmp.Split(","c)
                        ip = parts(0)
                        port = parts(1)
                        pos = parts(2)

                        If Not e Is Nothing Then
                            prg += 5
                            If prg >= 100 Then
                                prg = 1
                            End If
                            Select Case Session("DL").ToString
                                Case "en-US"
                                    e.UpdateProgress(prg, "Communicate with device : <" & ip & ">")
                                Case "pt-BR"
                                    e.UpdateProgress(prg, "Comunique-se com o dispositivo: <" & ip & ">")
                                Case "es-ES"
                                    e.UpdateProgress(prg, "Comunicarse con el dispositivo: <" & ip & ">")
                                Case "th-TH"
                                    e.UpdateProgress(prg, "Communicate with device : <" & ip & ">")
                            End Select
                        End If

                        Try
                            ' Val turns the port text into a number, and non-numeric text gives 0.
                            ' The flag chk becomes True only when the socket opens with a return
                            ' of 0; the device ID and auth mode are then read and written back
                            ' unchanged.
                            ret = BS_OpenSocket(ip, Val(port), m_Handle)
                            If (ret = 0) Then
                                chk = True
                                Dim DevID As Integer
                                Dim dwAuthMode As Integer

                                BS_GetDeviceID(m_Handle, DevID, dwAuthMode)
                                BS_SetDeviceID(m_Handle, DevID, dwAuthMode)
                            End If
                        Catch ex As Exception
                            BS_CloseSocket(m_Handle)
                        End Try

                        If chk Then
                            If Not e Is Nothing Then
                                prg += 5
                                If prg >= 100 Then
                                    prg = 1
                                    e.UpdateProgress(prg)
                                End If
                                Select Case Session("DL").ToString
                                    Case "en-US"
                                        e.UpdateProgress(prg, "Device : <" & ip & "> Connected !")
                                    Case "pt-BR"
                                        e.UpdateProgress(prg, "Dispositivo : <" & ip & "> Conectado!")
                                    Case "es-ES"
                                        e.UpdateProgress(prg, "Dispositivo : <" & ip & "> Conectado!")
                                    Case "th-TH"
                                        e.UpdateProgress(prg, "Device : .<" & ip & "> Connected !")
                                End Select
                            End If

                            Try
                                ' A nonzero result skips this device's users and goes straight to
                                ' closing the socket.
                                ret = BS_GetUserDBInfo(m_Handle, m_NumOfUser, m_NumOfTemplate)

                                If (ret = 0) Then
                                    ' The array holds one header per user; with zero users it is
                                    ' empty and the loop below does not run.
                                    Dim pBEUsers(m_NumOfUser - 1) As BEUserHdr

                                    ' / / Array Initialize
                                    Dim pInfos As IntPtr = Marshal.AllocHGlobal(m_NumOfUser * Marshal.SizeOf(GetType(BEUserHdr)))
                                    ret = BS_GetAllUserInfoBEPlus(m_Handle, pInfos, m_NumOfUser)

                                    ' A return of -306 is accepted like 0 and the headers are
                                    ' still read. Any other nonzero result frees the buffer and
                                    ' adds no rows for this device.
                                    If ((ret <> 0) And (ret <> -306)) Then
                                        Marshal.FreeHGlobal(pInfos)
                                    Else
                                        For j As Integer = 0 To m_NumOfUser - 1
                                            ' Header j is unmarshalled from the buffer start plus
                                            ' j times the structure size; for example, j = 2 reads
                                            ' two header lengths in.
                                            pBEUsers(j) = CType(Marshal.PtrToStructure(New IntPtr(pInfos.ToInt64 + j * Marshal.SizeOf(GetType(BEUserHdr))), GetType(BEUserHdr)), BEUserHdr)
                                            DataRow2 = TemplateSet.NewRow()
                                            ' Val followed by Format pads the ID to ten digits, so
                                            ' 123 becomes "0000000123". Column 03 keeps the same
                                            ' number unpadded.
                                            DataRow2("Table47_01") = (Format((Val(pBEUsers(j).userID.ToString)), "0000000000"))
                                            DataRow2("Table47_02") = GetCardName(Format((Val(pBEUsers(j).userID.ToString)), "0000000000"))

                                            DataRow2("Table47_03") = Val(pBEUsers(j).userID.ToString)

                                            ' A fresh 1536-byte zeroed buffer for each user keeps
                                            ' one user's template bytes from carrying into the
                                            ' next.
                                            ReDim m_TemplateData(1536 - 1)
                                            ' This buffer receives one user's header and is freed
                                            ' in both branches after the call.
                                            Dim p As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(BEUserHdr)))
                                            ret = BS_GetUserBEPlus(m_Handle, Val(pBEUsers(j).userID.ToString), p, m_TemplateData)

                                            If (ret = 0) Then
                                                Dim user1 As BEUserHdr = CType(Marshal.PtrToStructure(p, GetType(BEUserHdr)), BEUserHdr)
                                                Marshal.FreeHGlobal(p)

                                                Try

                                                    ' The full 1536-byte buffer is encoded. Exceptions
                                                    ' from encoding or from UpdateTmp are swallowed, so
                                                    ' the row is still added.
                                                    DataRow2("Table47_05") = System.Convert.ToBase64String(m_TemplateData)

                                                    If saveDB = True Then
                                                        ' The saved record uses the padded ID and card name,
                                                        ' the flag 0, the base64 template and an empty last
                                                        ' argument.
                                                        UpdateTmp(Format((Val(pBEUsers(j).userID.ToString)), "0000000000"), 0, System.Convert.ToBase64String(m_TemplateData), GetCardName(Format((Val(pBEUsers(j).userID.ToString)), "0000000000")), "")
                                                    End If
                                                Catch ex As Exception

                                                End Try

                                            Else
                                                Marshal.FreeHGlobal(p)
                                            End If
                                            ' The row is added whether or not the template fetch
                                            ' succeeded; a failed fetch leaves column 05 empty.
                                            TemplateSet.Rows.Add(DataRow2)
                                        Next

                                        Marshal.FreeHGlobal(pInfos)
                                    End If
                                End If

                                ' The socket is closed after each device on the normal path, and
                                ' also in the Catch below.
                                BS_CloseSocket(m_Handle)  '/ / Device Socket Closing 

                            Catch ex As Exception
                                BS_CloseSocket(m_Handle)
                            End Try
                        Else
                            ' On a connect failure the message stays for three seconds; without e
                            ' the device is skipped silently.
                            If Not e Is Nothing Then
                                prg += 5
                                If prg >= 100 Then
                                    prg = 1
                                    e.UpdateProgress(prg)
                                End If
                                Select Case Session("DL").ToString
                                    Case "en-US"
                                        e.UpdateProgress(prg, "Fail to connect Device : .<" & ip & "> ")
                                    Case "pt-BR"
                                        e.UpdateProgress(prg, "Falha ao conectar dispositivos: .<" & ip & "> ")
                                    Case "es-ES"
                                        e.UpdateProgress(prg, "Falla al comunicarse con controlador   : .<" & ip & "> ")
                                    Case "th-TH"
                                        e.UpdateProgress(prg, "Fail to connect Device : .<" & ip & "> ")
                                End Select
                                Thread.Sleep(3000)
                            End If
                        End If
                    End If
                Next
                ' This closes the UDP handle once all selected devices are processed or a stop
                ' ends the loop.
                BS_CloseInternalUDP(udpHandle)

                If Not e Is Nothing Then
                    e.UpdateProgress(0, "")
                End If

                ' The table is stored and bound even when every device failed, giving an empty
                ' grid that keeps the six columns.
                Session("FingerTemplate") = TemplateSet
                DataGrid.DataSource = Session("FingerTemplate")
                DataGrid.DataBind()
            End If
        End If
    End Sub

End Class
