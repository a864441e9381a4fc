' Wipes all user records from each fingerprint device ticked in ChkBoxController through the BSSDK
' library. ClearTemplateSuprema first counts the ticked items and stops early if there are none.
' Otherwise it initialises the SDK and its internal UDP channel, then visits the ticked items in
' order. For each one it opens a socket to the address and port stored in the item's value,
' deletes all users and closes the socket. When a progress object is passed, it shows status text
' chosen by Session("DL") and checks for a stop request before each device.
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Web

Partial Class fingerprintUtility
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Holds the socket handle that BS_OpenSocket sets for the current device. The device-ID,
    ''' delete and close calls reuse it, and the next device overwrites it.
    ''' </summary>
    Private m_Handle As Integer

    ''' <summary>
    ''' e is typed Object, so UpdateProgress and IsStopped are resolved at run time. Passing Nothing
    ''' runs the clear with no progress text and no stop check.
    ''' </summary>
    Public Sub ClearTemplateSuprema(Optional ByRef e As Object = Nothing)
        Dim iRet, selected_device, ix, iy, udpHandle As Integer
        Dim ip_address As String
        Dim port As String
        Dim DeviceSerial As String
        Dim bRet As Boolean

        ip_address = ""
        port = ""
        selected_device = 0
        bRet = False
        iRet = 1
        DeviceSerial = ""
        Dim user_cnt As Integer = 0


        If Not (e Is Nothing) Then
            ' user_cnt starts at 0, so the first report is 5. Each later report adds 5, and the
            ' value wraps to 1 once it reaches 100.
            user_cnt = user_cnt + 5
            If user_cnt >= 100 Then
                user_cnt = 1
                e.UpdateProgress(user_cnt)
            End If

            ' Session("DL") must hold a value. Any culture other than the four listed falls to
            ' Case Else, which sends no message.
            Select Case Session("DL").ToString
                Case "en-US"
                    e.UpdateProgress(user_cnt, "Initial communication .. .")
                Case "pt-BR"
                    e.UpdateProgress(user_cnt, "Comunicação inicial ...")
                Case "es-ES"
                    e.UpdateProgress(user_cnt, "Comunicación inicial ....")
                Case "th-TH"
                    e.UpdateProgress(user_cnt, "Initial communication .. .")
                Case Else

            End Select

        End If

        selected_device = 0

        ' This count only decides whether to go on. The loop below checks each item's Selected
        ' flag again.
        For ix = 0 To ChkBoxController.Items.Count - 1
            If ChkBoxController.Items(ix).Selected Then
                selected_device = selected_device + 1

            End If
        Next

        If selected_device = 0 Then
            If Not (e Is Nothing) Then
                ' The warning is shown at 98 for one second, then the bar is reset to 0.
                user_cnt = 98
                Select Case Session("DL").ToString
                    Case "en-US"
                        e.UpdateProgress(user_cnt, "No device selected to proceed ! ")
                    Case "pt-BR"
                        e.UpdateProgress(user_cnt, "Nenhum dispositivo selecionado para continuar !")
                    Case "es-ES"
                        e.UpdateProgress(user_cnt, "No hay ningún dispositivo seleccionado para continuar !")
                    Case "th-TH"
                        e.UpdateProgress(user_cnt, "No device selected to proceed ! ")
                    Case Else

                End Select
                System.Threading.Thread.Sleep(1000)
                e.UpdateProgress(0, "")
            End If
            Return
        End If
        ' When an SDK call returns a nonzero code, Exit Try skips the device loop, but the UDP
        ' cleanup after the block still runs.
        Try
            iRet = BSSDK.BS_InitSDK()
            If iRet <> 0 Then
                Exit Try
            End If

            iRet = BSSDK.BS_OpenInternalUDP(udpHandle)
            If iRet <> 0 Then
                Exit Try
            End If
            ' bRet is set only after the UDP channel has opened, so BS_CloseInternalUDP is only
            ' called for a channel that was opened.
            bRet = True

            For iy = 0 To ChkBoxController.Items.Count - 1
                If e IsNot Nothing AndAlso e.IsStopped Then
                    e.UpdateProgress(0, "")
                    Exit For
                End If
                If ChkBoxController.Items(iy).Selected Then
                    Dim ip_sn() As String

                    ' The value is split on commas: field 0 is the address, field 1 the port and
                    ' field 3 the serial, while field 2 is not read. A value with fewer than four
                    ' fields throws here, and the outer Catch ends the loop.
                    ip_sn = ChkBoxController.Items(iy).Value.ToString.Split(",")
                    ip_address = ip_sn(0)
                    port = ip_sn(1)
                    DeviceSerial = ip_sn(3)

                    If Not (e Is Nothing) Then
                        user_cnt = user_cnt + 5
                        If user_cnt >= 100 Then
                            user_cnt = 1
                        End If
                        Select Case Session("DL").ToString
                            Case "en-US"
                                e.UpdateProgress(user_cnt, "Communicate with device : <" & ip_address & ">")
                            Case "pt-BR"
                                e.UpdateProgress(user_cnt, "Comunique-se com o dispositivo: <" & ip_address & ">")
                            Case "es-ES"
                                e.UpdateProgress(user_cnt, "Comunicarse con el dispositivo: <" & ip_address & ">")
                            Case "th-TH"
                                e.UpdateProgress(user_cnt, "Communicate with device : <" & ip_address & ">")
                            Case Else

                        End Select
                    End If

                    Try
                        ' Val reads leading digits, so port text such as "4370x" gives 4370.
                        iRet = BSSDK.BS_OpenSocket(ip_address, Val(port), m_Handle)
                        If iRet = 0 Then

                            If Not (e Is Nothing) Then
                                user_cnt = user_cnt + 5
                                If user_cnt >= 100 Then
                                    user_cnt = 1
                                    e.UpdateProgress(user_cnt)
                                End If
                                Select Case Session("DL").ToString
                                    Case "en-US"
                                        e.UpdateProgress(user_cnt, "Clear All Fingerprint Templates On This Device : <" & ip_address & "> ")
                                    Case "pt-BR"
                                        e.UpdateProgress(user_cnt, "Limpar todos Templates neste Dispositivo ! <" & ip_address & "> ")
                                    Case "es-ES"
                                        e.UpdateProgress(user_cnt, "Borrar todas las plantillas de huellas dactilares en este dispositivo : <" & ip_address & "> ")
                                    Case "th-TH"
                                        e.UpdateProgress(user_cnt, "Clear All Fingerprint Templates On This Device : <" & ip_address & "> ")
                                    Case Else

                                End Select
                            End If

                            Dim bID As Integer
                            Dim u32ID As Integer
                            ' Reads the device ID and bID, then writes them straight back before
                            ' the delete. Both return codes are ignored.
                            BSSDK.BS_GetDeviceID(m_Handle, u32ID, bID)
                            BSSDK.BS_SetDeviceID(m_Handle, u32ID, bID)

                            ' The delete result is not checked, so a failure on one device does
                            ' not stop the others.
                            iRet = BSSDK.BS_DeleteAllUser(m_Handle)
                        End If

                        ' The socket is closed whether or not the open succeeded. The Catch closes
                        ' it too, so an exception does not leave it open.
                        BSSDK.BS_CloseSocket(m_Handle)

                    Catch ex As Exception
                        BSSDK.BS_CloseSocket(m_Handle)

                    End Try

                End If
            Next
        Catch ex2 As Exception

        End Try
        If bRet Then
            BSSDK.BS_CloseInternalUDP(udpHandle)
        End If
        ' Resets the progress display to 0 once all devices have been handled or the run was
        ' stopped.
        If Not (e Is Nothing) Then
            e.UpdateProgress(0, "")
        End If

    End Sub

End Class
