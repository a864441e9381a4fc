' Clears fingerprint data from every device ticked in ChkBoxController, optionally empties Table47
' afterwards, and reports progress through an optional late-bound progress object. ClearTemplate
' reads each selected item's value as comma-separated IP, port and name fields. For each one it
' opens a zkemkeeper.CZKEM connection, calls ClearData and, on success, RefreshData, then
' disconnects before the next device. Messages are picked by the culture code in Session("DL"),
' and a shared counter advances by 5 per step. Cancellation is polled through e.IsStopped while
' looping over devices.
Partial Public Class fingerprintUtility
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' e is used late-bound, so any object passed must expose UpdateProgress (taking one or two
    ''' arguments) and IsStopped. When it is Nothing the clear runs with no progress reporting at
    ''' all.
    ''' </summary>
    Public Sub ClearTemplate(Optional ByRef e As Object = Nothing)
        Dim objZkeeper As zkemkeeper.CZKEM
        Dim IP As String = ""
        Dim strPort As String = ""
        Dim UserName As String = ""
        ' Machine number 1 is passed to ClearData and RefreshData for every device, whatever its
        ' address.
        Dim iMachineNumber As Integer = 1
        Dim I As Integer = 0
        Dim j As Integer = 0
        Dim blnConnectionStatus As Boolean
        Dim aryItems() As String
        Dim iFlag As Integer
        Dim objConn As SqlClient.SqlConnection
        Dim objCmd As SqlClient.SqlCommand
        Dim sqlQuery As String
        Dim bCount As Integer = 0
        Dim idwErrorCode As Integer

        If Not e Is Nothing Then
            I = I + 5
            If I >= 100 Then
                I = 1
                e.UpdateProgress(I)
            End If

            ' Session("DL") must hold a value because ToString is called on it. A code outside the
            ' four cases sends no message, though the counter has already advanced.
            Select Case Session("DL").ToString()
                Case "en-US"
                    e.UpdateProgress(I, "Initial communication .. .")
                Case "pt-BR"
                    e.UpdateProgress(I, "Comunicação inicial ...")
                Case "es-ES"
                    e.UpdateProgress(I, "Comunicación inicial ....")
                Case "th-TH"
                    e.UpdateProgress(I, "Initial communication .. .")
            End Select
        End If

        ' Counting the selection first lets an empty selection stop before any device work.
        bCount = 0
        For j = 0 To ChkBoxController.Items.Count - 1
            If ChkBoxController.Items(j).Selected Then
                bCount = bCount + 1
            End If
        Next

        ' With nothing selected, the message is shown at 98 for one second and then the bar is
        ' reset. The Return also skips the chkDelete table clear further down.
        If bCount = 0 Then
            If Not e Is Nothing Then
                I = 98
                Select Case Session("DL").ToString()
                    Case "en-US"
                        e.UpdateProgress(I, "No device selected to proceed ! ")
                    Case "pt-BR"
                        e.UpdateProgress(I, "Nenhum dispositivo selecionado para continuar !")
                    Case "es-ES"
                        e.UpdateProgress(I, "No hay ningún dispositivo seleccionado para continuar !")
                    Case "th-TH"
                        e.UpdateProgress(I, "No device selected to proceed ! ")
                End Select
                System.Threading.Thread.Sleep(1000)

                e.UpdateProgress(0, "")

            End If
            Return
        End If

        For j = 0 To ChkBoxController.Items.Count - 1
            ' Checked on every item, selected or not. Exit For ends the device loop but still
            ' falls through to the chkDelete block and the final reset.
            If e IsNot Nothing AndAlso e.IsStopped Then
                e.UpdateProgress(0, "")
                Exit For
            End If


            If ChkBoxController.Items(j).Selected Then
                ' The value must hold at least three comma-separated fields (IP, port, name);
                ' fewer makes the indexing below throw IndexOutOfRangeException.
                aryItems = ChkBoxController.Items(j).Value.ToString().Split(",")
                IP = aryItems(0)
                strPort = aryItems(1)
                UserName = aryItems(2)

                ' A second stop check, so a stop requested while the item was parsed prevents
                ' contacting that device.
                If e IsNot Nothing AndAlso e.IsStopped Then
                    e.UpdateProgress(0, "")
                    Exit For
                End If


                If Not e Is Nothing Then
                    I = I + 5
                    If I >= 100 Then
                        I = 1
                    End If

                    Select Case Session("DL").ToString()
                        Case "en-US"
                            e.UpdateProgress(I, "Communicate with device : <" & IP & ">")
                        Case "pt-BR"
                            e.UpdateProgress(I, "Comunique-se com o dispositivo: <" & IP & ">")
                        Case "es-ES"
                            e.UpdateProgress(I, "Comunicarse con el dispositivo: <" & IP & ">")
                        Case "th-TH"
                            e.UpdateProgress(I, "Communicate with device : <" & IP & ">")
                    End Select
                End If

                ' A new CZKEM object is created for each device and released after it, so no
                ' connection carries over between devices.
                objZkeeper = New zkemkeeper.CZKEM
                ' Val reads leading digits leniently, so "4370" gives 4370 while non-numeric text
                ' gives 0 and the connect is tried on that port.
                blnConnectionStatus = objZkeeper.Connect_Net(IP, Val(strPort))

                If blnConnectionStatus Then
                    iFlag = 5

                    If Not e Is Nothing Then
                        I = I + 5
                        If I >= 100 Then
                            I = 1
                            e.UpdateProgress(I)
                        End If

                        Select Case Session("DL").ToString()
                            Case "en-US"
                                e.UpdateProgress(I, "Clear All Fingerprint Templates On This Device : <" & IP & "> ")
                            Case "pt-BR"
                                e.UpdateProgress(I, "Limpar todos Templates neste Dispositivo ! <" & IP & "> ")
                            Case "es-ES"
                                e.UpdateProgress(I, "Borrar todas las plantillas de huellas dactilares en este dispositivo : <" & IP & "> ")
                            Case "th-TH"
                                e.UpdateProgress(I, "Clear All Fingerprint Templates On This Device : <" & IP & "> ")
                        End Select
                    End If


                    ' ClearData returns True on success, and that result picks between the success
                    ' branch and the failure branch.
                    If objZkeeper.ClearData(iMachineNumber, iFlag) Then
                        If Not e Is Nothing Then
                            I = I + 5
                            If I >= 100 Then
                                I = 1
                                e.UpdateProgress(I)
                            End If

                            Select Case Session("DL").ToString()
                                Case "en-US"
                                    e.UpdateProgress(I, "Success clear All Fingerprint Templates On This Device : <" & IP & "> ")
                                Case "pt-BR"
                                    e.UpdateProgress(I, "Limpar com sucesso todos os modelos de impressões digitais neste dispositivo : <" & IP & "> ")
                                Case "es-ES"
                                    e.UpdateProgress(I, "Éxito Borrar todas las plantillas de huellas dactilares en este dispositivo : <" & IP & "> ")
                                Case "th-TH"
                                    e.UpdateProgress(I, "Success clear All Fingerprint Templates On This Device : <" & IP & "> ")
                            End Select
                        End If

                        ' RefreshData is called only after a successful clear, on the same machine
                        ' number.
                        objZkeeper.RefreshData(iMachineNumber)
                    Else
                        ' The device's last error code is read into idwErrorCode, but the failure
                        ' message below shows only the IP.
                        objZkeeper.GetLastError(idwErrorCode)
                        If Not e Is Nothing Then
                            I = I + 5
                            If I >= 100 Then
                                I = 1
                                e.UpdateProgress(I)
                            End If

                            Select Case Session("DL").ToString()
                                Case "en-US"
                                    e.UpdateProgress(I, "Fail to clear All Fingerprint Templates On This Device : <" & IP & "> ")
                                Case "pt-BR"
                                    e.UpdateProgress(I, "Falha ao apagar todos os modelos de impressões digitais neste dispositivo : <" & IP & "> ")
                                Case "es-ES"
                                    e.UpdateProgress(I, "Dejar de borrar todas las plantillas de huellas dactilares en este dispositivo : <" & IP & "> ")
                                Case "th-TH"
                                    e.UpdateProgress(I, "Fail to clear All Fingerprint Templates On This Device : <" & IP & "> ")
                            End Select

                            ' Pauses one second so the failure message stays visible before the
                            ' next device overwrites it.
                            System.Threading.Thread.Sleep(1000)
                        End If
                    End If
                Else
                    ' A failed Connect_Net skips ClearData entirely and reports the connection
                    ' failure instead.
                    If Not e Is Nothing Then
                        I = I + 5
                        If I >= 100 Then
                            I = 1
                            e.UpdateProgress(I)
                        End If

                        Select Case Session("DL").ToString()
                            Case "en-US"
                                e.UpdateProgress(I, "Fail to connect Device : .<" & IP & "> ")
                            Case "pt-BR"
                                e.UpdateProgress(I, "Falha ao conectar dispositivos: .<" & IP & "> ")
                            Case "es-ES"
                                e.UpdateProgress(I, "Falla al comunicarse con controlador   : .<" & IP & "> ")
                            Case "th-TH"
                                e.UpdateProgress(I, "Fail to connect Device : .<" & IP & "> ")
                        End Select

                        ' Holds the connection-failure message for two seconds, longer than the
                        ' other pauses.
                        System.Threading.Thread.Sleep(2000)
                    End If
                End If

                ' Disconnect is called only when Connect_Net succeeded, whether the clear worked
                ' or not.
                If blnConnectionStatus Then objZkeeper.Disconnect()
                objZkeeper = Nothing
            End If

        Next

        ' Runs regardless of how many devices were cleared, including after a stop request, and
        ' removes every row of Table47.
        If chkDelete.Checked Then
            objConn = New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            objConn.Open()
            sqlQuery = ""
            sqlQuery = " Delete from Table47"
            objCmd = New SqlClient.SqlCommand(sqlQuery, objConn)
            ' Finally closes the connection even if the delete throws. The exception still
            ' propagates, so BindGrid is skipped in that case.
            Try
                objCmd.ExecuteNonQuery()
            Finally
                objConn.Close()
            End Try
            ' Rebinds the grid so the page reflects the now empty table.
            BindGrid()
        End If

        If Not e Is Nothing Then
            ' Resetting progress to 0 with an empty message signals the caller that the run has
            ' finished.
            e.UpdateProgress(0, "")
        End If

    End Sub


End Class
