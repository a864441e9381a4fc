' Pushes every stored fingerprint template to each fingerprint reader ticked in ChkBoxController,
' using the BSSDK device calls. All template rows are loaded into a DataSet once. The method then
' starts the SDK and an internal UDP channel, and for each selected reader opens a socket, enrolls
' one user per template row with a header built here, and closes the socket. Progress and errors
' go to the optional late-bound e object through UpdateProgress, worded by the culture name in
' Session("DL"), and e.IsStopped is polled so a run can be cancelled. The UDP channel is closed
' once the reader loop ends, whether it ran to completion or was stopped.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Web.UI

Partial Public Class fingerprintUtility
    Inherits System.Web.UI.Page

#Region " Supremas / Biominis Fingerprint Operators "

    ''' <summary>
    ''' With e left as Nothing the method runs silently: no progress is shown and IsStopped is never
    ''' read, so nothing can cancel the run. Because e is typed Object, its UpdateProgress and
    ''' IsStopped calls are late bound, and this file compiles only with Option Strict Off.
    ''' </summary>
    Public Sub DownloadTmpSuprema(Optional ByVal selectedRecord As Boolean = False, Optional ByRef e As Object = Nothing)
        Dim m_DeviceID As Integer
        Dim m_DeviceType As Integer
        Dim Conn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Conn.Open()
        Dim resultCode, udpHandle As Integer
        Dim idx As Integer
        Dim selectCount As Integer = 0
        Dim progress As Integer = 0
        Dim db_Msg As String = ""
        Dim tmpSelectCmd As String
        Dim tmpDA As SqlDataAdapter
        Dim tmpDA1 As SqlDataAdapter
        Dim tmpDS As New DataSet
        tmpSelectCmd = "select * from Table43 where Table43_05 = '1'"   ' reader
        tmpDA = New SqlDataAdapter(tmpSelectCmd, Conn)
        tmpDA.Fill(tmpDS, "Controller")

        ' Table47 is read with no filter, so every selected reader receives the full template set:
        ' one enrolment call per row per reader.
        tmpSelectCmd = "select * from Table47"   ' fingerprint template 
        tmpDA1 = New SqlDataAdapter(tmpSelectCmd, Conn)
        tmpDA1.Fill(tmpDS, "Template")

        selectCount = 0
        ' Counting the ticked readers first lets the method return before the SDK is initialised
        ' when none are selected.
        For idx = 0 To ChkBoxController.Items.Count - 1
            If ChkBoxController.Items(idx).Selected = True Then
                selectCount += 1
            End If
        Next

        If selectCount = 0 Then
            If Not (e Is Nothing) Then
                progress = 98
                ' Session("DL") must hold a culture name, or ToString throws on Nothing. For a
                ' culture other than the four listed, no message is sent but the progress value is
                ' unchanged.
                Select Case Session("DL").ToString
                    Case "en-US"
                        Call e.UpdateProgress(progress, "No device selected to proceed ! ")
                    Case "pt-BR"
                        Call e.UpdateProgress(progress, "Nenhum dispositivo selecionado para continuar !")
                    Case "es-ES"
                        Call e.UpdateProgress(progress, "No hay ningún dispositivo seleccionado para continuar !")
                    Case "th-TH"
                        Call e.UpdateProgress(progress, "No device selected to proceed ! ")
                End Select
                ' The warning is held for one second at 98, then the bar is reset to 0 with empty
                ' text.
                Threading.Thread.Sleep(1000)
                Call e.UpdateProgress(0, "")
            End If
        Else
            If Not (e Is Nothing) Then
                ' Progress only approximates activity. It grows by 5 per step, or by 2 per
                ' template, and on reaching 100 it restarts at 1. For example, 95 + 5 = 100
                ' becomes 1, with an extra bare UpdateProgress(1) before the message.
                progress = progress + 5
                If progress >= 100 Then
                    progress = 1
                    Call e.UpdateProgress(progress)
                End If
                Select Case Session("DL").ToString
                    Case "en-US"
                        Call e.UpdateProgress(progress, "Initial communication .. .")
                    Case "pt-BR"
                        Call e.UpdateProgress(progress, "Comunicação inicial ...")
                    Case "es-ES"
                        Call e.UpdateProgress(progress, "Comunicación inicial ....")
                    Case "th-TH"
                        Call e.UpdateProgress(progress, "Initial communication .. .")
                End Select
            End If

            ' BS_InitSDK must succeed before any other BSSDK call. A non-zero result counts as
            ' failure: the message stays up for two seconds and the method returns without
            ' touching any reader.
            resultCode = BSSDK.BS_InitSDK()

            If resultCode <> 0 Then
                If Not (e Is Nothing) Then
                    progress = progress + 5
                    If progress >= 100 Then
                        progress = 1
                        Call e.UpdateProgress(progress)
                    End If
                    Select Case Session("DL").ToString
                        Case "en-US"
                            Call e.UpdateProgress(progress, "Fail to Initial communication .. .")
                        Case "pt-BR"
                            Call e.UpdateProgress(progress, "Falha de comunicação Initialial ...")
                        Case "es-ES"
                            Call e.UpdateProgress(progress, "Dejar de comunicación Initialial ...")
                        Case "th-TH"
                            Call e.UpdateProgress(progress, "Fail to Initial communication .. .")
                    End Select
                    Threading.Thread.Sleep(2000)
                    Call e.UpdateProgress(0, "")
                End If
                Exit Sub
            End If

            ' One internal UDP handle serves the whole run and is kept for BS_CloseInternalUDP
            ' after the reader loop. If opening fails, the bar is cleared and nothing is sent.
            resultCode = BSSDK.BS_OpenInternalUDP(udpHandle)
            If resultCode <> 0 Then
                If Not (e Is Nothing) Then Call e.UpdateProgress(0, "")
                Exit Sub
            End If
            For idx = 0 To ChkBoxController.Items.Count - 1
                ' Cancellation is checked once per checkbox item, before the reader is contacted.
                ' Leaving here still reaches the UDP close after the loop.
                If Not (e Is Nothing) AndAlso e.IsStopped Then Call e.UpdateProgress(0) : Exit For

                If ChkBoxController.Items(idx).Selected = True Then
                    Dim cameraRegister As Boolean = False
                    ' Each item Value is comma-separated: the first part is passed to
                    ' BS_OpenSocket as the host and the second part as the port.
                    Dim tmpAddress As String = ChkBoxController.Items(idx).Value.ToString
                    Dim tmpStr() As String = tmpAddress.Split(","c)
                    Dim controllerName As String = tmpStr(0)
                    Dim devPort As String = tmpStr(1)
                    Dim devIPAddress As String = tmpStr(2)

                    If Not (e Is Nothing) Then
                        progress = progress + 5
                        ' Unlike the other progress steps, this wrap to 1 makes no separate bare
                        ' UpdateProgress call.
                        If progress >= 100 Then progress = 1
                        Select Case Session("DL").ToString
                            Case "en-US"
                                Call e.UpdateProgress(progress, "Communicate with device : <" & controllerName & ">")
                            Case "pt-BR"
                                Call e.UpdateProgress(progress, "Comunique-se com o dispositivo: <" & controllerName & ">")
                            Case "es-ES"
                                Call e.UpdateProgress(progress, "Comunicarse con el dispositivo: <" & controllerName & ">")
                            Case "th-TH"
                                Call e.UpdateProgress(progress, "Communicate with device : <" & controllerName & ">")
                        End Select
                    End If
                    Try
                        ' Val returns 0 for port text that is not numeric, so such text opens port
                        ' 0. BS_OpenSocket fills the class field m_Handle, which every later call
                        ' for this reader uses. A result of 0 means connected.
                        resultCode = BSSDK.BS_OpenSocket(controllerName, CInt(Val(devPort)), m_Handle)
                        If resultCode = 0 Then
                            If Not (e Is Nothing) Then
                                progress = progress + 5
                                If progress >= 100 Then
                                    progress = 1
                                    Call e.UpdateProgress(progress)
                                End If
                                Select Case Session("DL").ToString
                                    Case "en-US"
                                        Call e.UpdateProgress(progress, "Device : <" & controllerName & "> Connected !")
                                    Case "pt-BR"
                                        Call e.UpdateProgress(progress, "Dispositivo : <" & controllerName & "> Conectado!")
                                    Case "es-ES"
                                        Call e.UpdateProgress(progress, "Dispositivo : <" & controllerName & "> Conectado!")
                                    Case "th-TH"
                                        Call e.UpdateProgress(progress, "Device : .<" & controllerName & "> Connected !")
                                End Select
                            End If
                            ' cameraRegister alone decides whether the template block below runs.
                            ' A failed open leaves it False, so that reader gets only the failure
                            ' message.
                            cameraRegister = True
                            ' The reader's own device ID and type are read and written back onto
                            ' the same handle before any enrolment goes through it.
                            BSSDK.BS_GetDeviceID(m_Handle, m_DeviceID, m_DeviceType)
                            BSSDK.BS_SetDeviceID(m_Handle, m_DeviceID, m_DeviceType)
                        Else
                            If Not (e Is Nothing) Then
                                progress = progress + 5

                                If progress >= 100 Then
                                    progress = 1
                                    Call e.UpdateProgress(progress)
                                End If
                                Select Case Session("DL").ToString
                                    Case "en-US"
                                        Call e.UpdateProgress(progress, "Fail to connect Device : .<" & controllerName & "> ")
                                    Case "pt-BR"
                                        Call e.UpdateProgress(progress, "Falha ao conectar dispositivos: .<" & controllerName & "> ")
                                    Case "es-ES"
                                        Call e.UpdateProgress(progress, "Falla al comunicarse con controlador   : .<" & controllerName & "> ")
                                    Case "th-TH"
                                        Call e.UpdateProgress(progress, "Fail to connect Device : .<" & controllerName & "> ")
                                End Select
                                Threading.Thread.Sleep(2000)
                            End If
                        End If
                    Catch ex As Exception
                        ' An exception from opening or from the ID calls closes the handle here.
                        ' The loop then continues into the template block, where cameraRegister
                        ' decides whether anything is sent.
                        BSSDK.BS_CloseSocket(m_Handle)
                    End Try

                    Try
                        If cameraRegister = True Then
                            ' read template 
                            For S As Integer = 0 To tmpDS.Tables("Template").Rows.Count - 1
                                ' A stop during the template loop closes the socket, clears the
                                ' bar and leaves the template loop. The close after that loop then
                                ' runs again, and the outer loop sees IsStopped on its next pass
                                ' and ends.
                                If Not (e Is Nothing) AndAlso e.IsStopped Then Call BSSDK.BS_CloseSocket(m_Handle) : Call e.UpdateProgress(0, "") : Exit For

                                ' Table47_01 is used both as the serial shown in progress and as
                                ' the user ID, and Table47_05 must hold the template as base64
                                ' text.
                                Dim mFingerprintSN As String = tmpDS.Tables("Template").Rows(S).Item("Table47_01").ToString
                                Dim fingerIdx As String = tmpDS.Tables("Template").Rows(S).Item("Table47_02").ToString
                                Dim EmployeeIdx As String = tmpDS.Tables("Template").Rows(S).Item("Table47_03").ToString
                                Dim strbytetemplate As String = tmpDS.Tables("Template").Rows(S).Item("Table47_05").ToString
                                Dim m_base64Template As String = tmpDS.Tables("Template").Rows(S).Item("Table47_06").ToString
                                ' EmployeeIdx is overwritten with the numeric value of the serial,
                                ' not the value read from Table47_03. For example, "00012" gives
                                ' Val 12, stored as "12", and a serial that is not numeric gives
                                ' "0".
                                EmployeeIdx = Val(mFingerprintSN)

                                If Not (e Is Nothing) Then
                                    progress = progress + 2
                                    If progress >= 100 Then
                                        progress = 1
                                        Call e.UpdateProgress(progress)
                                    End If
                                    Select Case Session("DL").ToString
                                        Case "en-US"
                                            Call e.UpdateProgress(progress, "Download Fingerprint : <" & mFingerprintSN & "> ")
                                        Case "pt-BR"
                                            Call e.UpdateProgress(progress, "Baixar impressão digital : <" & mFingerprintSN & "> ")
                                        Case "es-ES"
                                            Call e.UpdateProgress(progress, "Descarga huella digitall : <" & mFingerprintSN & "> ")
                                        Case "th-TH"
                                            Call e.UpdateProgress(progress, "Download Fingerprint  : <" & mFingerprintSN & "> ")
                                    End Select
                                End If
                                ' download all finger template on door privilege
                                Dim j As UInteger = 0, fingerChecksum As UInt16 = 0
                                ' The decoded bytes replace the 1536-byte buffer, so the array
                                ' handed to BS_EnrollUserBEPlus has the decoded length. Text that
                                ' is not valid base64 throws FormatException into the outer Catch,
                                ' which ends this reader's templates.
                                ReDim m_TemplateData(1535)
                                m_TemplateData = Convert.FromBase64String(strbytetemplate)
                                ' The checksum covers only the first 384 decoded bytes. A template
                                ' that decodes to fewer bytes throws here, the outer Catch closes
                                ' the socket and shows the error, and the remaining templates for
                                ' this reader are skipped.
                                For k As Integer = 0 To 384 - 1
                                    ' A 16-bit sum that wraps at 65536, as on the enrolment page.
                                    fingerChecksum = CType(((CInt(fingerChecksum) + m_TemplateData(k)) And &HFFFF), UInt16)
                                Next

                                ' Each header describes one user with one finger. VB array bounds
                                ' are upper indexes, so New UInt16(1) gives two checksum slots and
                                ' New Byte(16) gives 17 password bytes. Only checksum slot 0 and
                                ' the first four password bytes are set; the rest stay zero.
                                Dim hdr As New BSSDK.BEUserHdr, d_buffer As Byte()
                                Dim ptr As IntPtr
                                hdr.fingerChecksum = New UInt16(1) {}
                                hdr.isDuress = New Byte(1) {}
                                hdr.numOfFinger = 1
                                hdr.fingerChecksum(0) = fingerChecksum
                                hdr.password = New Byte(16) {}
                                ' A fixed four-character password is encoded with the system
                                ' default code page and copied to the start of the password field,
                                ' so every user downloaded here gets the same password.
                                d_buffer = System.Text.Encoding.Default.GetBytes("1234")
                                System.Buffer.BlockCopy(d_buffer, 0, hdr.password, 0, 4)
                                ' userID and cardID both take the numeric serial. EmployeeIdx
                                ' holds Val's output, so the implicit conversion from String
                                ' always sees numeric text.
                                hdr.userID = EmployeeIdx
                                hdr.adminLevel = 0
                                hdr.securityLevel = 0
                                hdr.cardFlag = &H1
                                ' The start and expiry times, card version and access group mask
                                ' are fixed constants applied to every user.
                                hdr.startTime = &H386D4380
                                hdr.expiryTime = &H72BCFDF0
                                hdr.isDuress(0) = 0
                                hdr.isDuress(1) = 0
                                hdr.opMode = 0
                                hdr.cardID = EmployeeIdx
                                hdr.cardCustomID = 0
                                hdr.cardVersion = &H13
                                hdr.disabled = 0
                                hdr.dualMode = 0
                                hdr.accessGroupMask = &HFFFFFFFEUI
                                ' BS_EnrollUserBEPlus takes the header by pointer, so it is
                                ' marshalled into an unmanaged block sized by Marshal.SizeOf. Each
                                ' template allocates its own block, which is freed as soon as the
                                ' call returns, before the result is checked.
                                ptr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(BSSDK.BEUserHdr)))
                                Marshal.StructureToPtr(hdr, ptr, True)

                                resultCode = BSSDK.BS_EnrollUserBEPlus(m_Handle, ptr, m_TemplateData)

                                Marshal.FreeHGlobal(ptr)
                                ' A non-zero result means the enrolment failed. The text is
                                ' appended to db_Msg with no separator and shown for two seconds.
                                ' The loop goes on to the next template, so one failure does not
                                ' stop the reader.
                                If resultCode <> 0 Then
                                    db_Msg &= "Fail to download fingerprint to device <" & controllerName & ">"

                                    If Not (e Is Nothing) Then
                                        progress = progress + 5
                                        If progress >= 100 Then
                                            progress = 1
                                            Call e.UpdateProgress(progress)
                                        End If
                                        Select Case Session("DL").ToString
                                            Case "en-US"
                                                Call e.UpdateProgress(progress, "Fail to download fingerprint to device <" & controllerName & ">")
                                            Case "pt-BR"
                                                Call e.UpdateProgress(progress, "Falha ao baixar impressão digital para o dispositivo <" & controllerName & ">")
                                            Case "es-ES"
                                                Call e.UpdateProgress(progress, "Error al descargar huella digital para el dispositivo <" & controllerName & ">")
                                            Case "th-TH"
                                                Call e.UpdateProgress(progress, "Fail to download fingerprint to device <" & controllerName & ">")
                                        End Select
                                        Threading.Thread.Sleep(2000)
                                    End If

                                Else
                                    db_Msg &= ""
                                End If

                            Next
                        End If

                        ' This close runs for every selected reader after its template block,
                        ' whether or not its socket opened.
                        BSSDK.BS_CloseSocket(m_Handle)
                    Catch ex As Exception
                        ' Any exception in the template block closes the socket and shows
                        ' ex.Message at the current progress for two seconds. The outer loop then
                        ' moves on to the next ticked reader.
                        BSSDK.BS_CloseSocket(m_Handle)
                        If Not (e Is Nothing) Then
                            Call e.UpdateProgress(progress, ex.Message)
                            Threading.Thread.Sleep(2000)
                        End If
                    End Try

                End If
            Next
            ' This runs after every reader has been handled or after a stop. The bar is then
            ' cleared and the database connection closed.
            BSSDK.BS_CloseInternalUDP(udpHandle)
            If Not (e Is Nothing) Then
                Call e.UpdateProgress(0, "")
            End If
            Conn.Close()
        End If
    End Sub

#End Region

End Class
