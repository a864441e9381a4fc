' Clears all fingerprint users from each terminal ticked in ChkBoxController, then can empty a
' database table, reporting progress through an optional late-bound progress object.
' ClearTemplateVirdi starts a UCSAPI server and polls bConnected for up to 30 seconds. For each
' selected item it issues DeleteAllUserFromTerminal and polls bDeleteAllFinger for up to 30
' seconds. These loops only read the page flags bConnected, bDeleteAllFinger and bActive, so they
' end early only if a flag changes during a Sleep. Whether the terminal stage succeeds or fails,
' chkDelete then decides whether Table47 is emptied and the grid rebuilt by BindGrid.
Imports DevExpress.Web
Imports System.Data.SqlClient
Imports System.Configuration
Imports EO.Web
Imports System.Web.HttpContext
Imports System.Threading.Thread
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.MenuItem
Imports DevExpress.Web.Data
Imports System.Web.UI.Page
Imports System.Runtime
Imports System.Media
Imports System.Web.UI.HtmlControls


Partial Public Class fingerprintUtility
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Passed as the first argument to ServerStart when the terminal server is started.
    ''' </summary>
    Public Const BS_MAX_TEMPLATE_PER_USER As Integer = 10

    ''' <summary>
    ''' Taken from objUCSAPICOM after it is created and used to send the delete-all command to each
    ''' terminal.
    ''' </summary>
    Public objTerminalUserData As UCSAPICOMLib.ITerminalUserData
    ''' <summary>
    ''' Used as a 1/0 flag: 1 when ServerStart reported ErrorCode 0, and 0 otherwise. A value of 0
    ''' ends both waiting loops at once.
    ''' </summary>
    Public bActive As Long
    ''' <summary>
    ''' Only read here, as the condition that ends the 30-second connection wait early.
    ''' </summary>
    Public bConnected As Boolean
    ''' <summary>
    ''' Reset to False before each terminal's delete command, then polled. True afterwards counts as
    ''' success for that terminal.
    ''' </summary>
    Public bDeleteAllFinger As Boolean

    ''' <summary>
    ''' When checked, Table47 is emptied after the terminal stage, even if that stage threw.
    ''' </summary>
    Protected WithEvents chkDelete As Global.DevExpress.Web.ASPxEditors.ASPxCheckBox
    Public WithEvents objUCSAPICOM As UCSAPICOMLib.UCSAPI

    ''' <summary>
    ''' e is late-bound, so UpdateProgress and IsStopped are resolved at run time. When e is Nothing
    ''' the same work runs without any progress reporting or stop checks.
    ''' </summary>
    Sub ClearTemplateVirdi(Optional ByRef e As Object = Nothing)

        Dim IPAddress As String = "", Port As String = "", TerminalID As String = ""
        Dim Identifier As Integer = 0
        Dim isClear As Boolean = False
        Dim Optional1 As Integer = 1
        Dim Optional2 As String

        ' LProgress rises by 5 for each reported step and wraps to 1 on reaching 100. For example,
        ' after 19 steps it reads 95, and the 20th step gives 100, which becomes 1.
        Dim LProgress As Integer = 0
        If Not e Is Nothing Then ' Update progress bar before start processing
            LProgress = LProgress + 5
            If LProgress >= 100 Then
                LProgress = 1
                e.UpdateProgress(LProgress)
            End If

            ' The message language comes from Session("DL"). Any code other than en-US, pt-BR,
            ' es-ES or th-TH shows no text for that step, and th-TH reuses the English text.
            Select Case Session("DL").ToString
                Case "en-US"
                    e.UpdateProgress(LProgress, "Initial communication .. .")
                Case "pt-BR"
                    e.UpdateProgress(LProgress, "Comunicação inicial ...")
                Case "es-ES"
                    e.UpdateProgress(LProgress, "Comunicación inicial ....")
                Case "th-TH" 'Thailand
                    e.UpdateProgress(LProgress, "Initial communication .. .")
            End Select
        End If

        Dim ActiveCount As Integer = 0
        ' Counts the ticked items first, so that with none ticked no server is started and the
        ' database erase is skipped as well.
        For i As Integer = 0 To ChkBoxController.Items.Count - 1
            If ChkBoxController.Items(i).Selected = True Then
                ActiveCount = ActiveCount + 1
            End If
        Next
        If ActiveCount = 0 Then
            If Not e Is Nothing Then ' Update progress bar before start processing
                LProgress = 98
                Select Case Session("DL").ToString
                    Case "en-US"
                        e.UpdateProgress(LProgress, "No device selected to proceed ! ")
                    Case "pt-BR"
                        e.UpdateProgress(LProgress, "Nenhum dispositivo selecionado para continuar !")
                    Case "es-ES"
                        e.UpdateProgress(LProgress, "No hay ningún dispositivo seleccionado para continuar !")
                    Case "th-TH" 'Thailand
                        e.UpdateProgress(LProgress, "No device selected to proceed ! ")
                End Select
                ' The warning is held for a second before the bar is cleared to 0.
                Sleep(1000)
                e.UpdateProgress(0, "")
            End If
        Else
            Try
                objUCSAPICOM = New UCSAPICOMLib.UCSAPI
                objTerminalUserData = objUCSAPICOM.TerminalUserData
                'Start Server mode Call this in form onload. Do this only once. 
                objUCSAPICOM.ServerStart(BS_MAX_TEMPLATE_PER_USER, 9870)
                ' A nonzero ErrorCode sets bActive to 0, which makes the wait loop below stop
                ' after its first Sleep.
                If objUCSAPICOM.ErrorCode = 0 Then
                    bActive = 1
                Else
                    bActive = 0
                End If
                ' Waits one second per pass, up to 30 passes, and shows the pass number k in the
                ' message. If the wait times out it still goes on to the terminals.
                For k As Integer = 1 To 30

                    If Not e Is Nothing Then ' Update progress bar before start processing
                        LProgress = LProgress + 5

                        If LProgress >= 100 Then
                            LProgress = 1
                            e.UpdateProgress(LProgress)
                        End If

                        Select Case Session("DL").ToString
                            Case "en-US"
                                e.UpdateProgress(LProgress, "Initial communication .. ." & k)
                            Case "pt-BR"
                                e.UpdateProgress(LProgress, "Comunicação inicial ..." & k)
                            Case "es-ES"
                                e.UpdateProgress(LProgress, "Comunicación inicial ...." & k)
                            Case "th-TH" 'Thailand
                                e.UpdateProgress(LProgress, "Initial communication .. ." & k)
                        End Select
                    End If

                    Sleep(1000)
                    If bConnected OrElse bActive = 0 Then
                        Exit For
                    End If
                Next

                For i As Integer = 0 To ChkBoxController.Items.Count - 1 ' Find all Selected controller

                    ' A stop request is checked before each item. Exiting here still reaches
                    ' ServerStop and the optional database erase.
                    If Not e Is Nothing AndAlso e.IsStopped Then
                        e.UpdateProgress(0, "")
                        Exit For
                    End If

                    ' Each value holds comma-separated fields: field 0 is the IP address, field 1
                    ' the port, and field 3 the terminal ID. Field 2 is not read. A value with
                    ' fewer than four fields throws IndexOutOfRange, which the Catch below
                    ' reports.
                    If ChkBoxController.Items(i).Selected = True Then

                        'get array
                        Dim ItemArr As String() = ChkBoxController.Items(i).Value.ToString().Split(",")
                        'get Terminal ID
                        IPAddress = ItemArr(0)
                        Port = ItemArr(1)
                        TerminalID = ItemArr(3)

                        If Not e Is Nothing Then ' Update progress bar before start processing
                            LProgress = LProgress + 5
                            If LProgress >= 100 Then
                                LProgress = 1
                            End If
                            Select Case Session("DL").ToString
                                Case "en-US"
                                    e.UpdateProgress(LProgress, "Communicate with device : <" & IPAddress & ">")
                                Case "pt-BR"
                                    e.UpdateProgress(LProgress, "Comunique-se com o dispositivo: <" & IPAddress & ">")
                                Case "es-ES"
                                    e.UpdateProgress(LProgress, "Comunicarse con el dispositivo: <" & IPAddress & ">")
                                Case "th-TH" 'Thailand
                                    e.UpdateProgress(LProgress, "Communicate with device : <" & IPAddress & ">")
                            End Select
                        End If

                        bDeleteAllFinger = False
                        ' Val turns the ID text into a number. For example, "7" becomes 7, and
                        ' text with no leading digits becomes 0.
                        objTerminalUserData.DeleteAllUserFromTerminal(0, Val(TerminalID))
                        ' Polls for up to 30 seconds for the delete flag. A stop request exits
                        ' only this wait, so the result message below still shows.
                        For k As Integer = 1 To 30
                            If Not e Is Nothing AndAlso e.IsStopped Then
                                e.UpdateProgress(0, "")
                                Exit For
                            End If

                            Sleep(1000)
                            If bDeleteAllFinger OrElse bActive = 0 Then
                                Exit For
                            End If
                        Next

                        ' If bDeleteAllFinger is still False, whether from a timeout, a stop or an
                        ' inactive server, the failure message is shown for this device.
                        If bDeleteAllFinger Then
                            If Not e Is Nothing Then ' Update progress bar after successfully proceed in 30 seconds.
                                LProgress = LProgress + 5
                                If LProgress >= 100 Then
                                    LProgress = 1
                                    e.UpdateProgress(LProgress)
                                End If
                                Select Case Session("DL").ToString
                                    Case "en-US"
                                        e.UpdateProgress(LProgress, "Success to clear All Fingerprint Templates On This Device : <" & IPAddress & "> ")
                                    Case "pt-BR"
                                        e.UpdateProgress(LProgress, "Sucesso para limpar todos os modelos de impressões digitais neste dispositivo : <" & IPAddress & "> ")
                                    Case "es-ES"
                                        e.UpdateProgress(LProgress, "Éxito para borrar todas las plantillas de huellas dactilares en este dispositivo : <" & IPAddress & "> ")
                                    Case "th-TH" 'Thailand
                                        e.UpdateProgress(LProgress, "Success to clear All Fingerprint Templates On This Device : <" & IPAddress & "> ")
                                End Select
                                Sleep(1000)
                            End If
                        Else
                            If Not e Is Nothing Then ' Update progress bar after failed
                                LProgress = LProgress + 5
                                If LProgress >= 100 Then
                                    LProgress = 1
                                    e.UpdateProgress(LProgress)
                                End If
                                Select Case Session("DL").ToString
                                    Case "en-US"
                                        e.UpdateProgress(LProgress, "Fail to clear All Fingerprint Templates On This Device : <" & IPAddress & "> ")
                                    Case "pt-BR"
                                        e.UpdateProgress(LProgress, "Falha ao apagar todos os modelos de impressões digitais neste dispositivo : <" & IPAddress & "> ")
                                    Case "es-ES"
                                        e.UpdateProgress(LProgress, "Dejar de borrar todas las plantillas de huellas dactilares en este dispositivo : <" & IPAddress & "> ")
                                    Case "th-TH" 'Thailand
                                        e.UpdateProgress(LProgress, "Fail to clear All Fingerprint Templates On This Device : <" & IPAddress & "> ")
                                End Select
                                Sleep(1000)
                            End If
                        End If
                    End If
                Next
                ' Stops the server once after all terminals are handled. The Catch repeats this so
                ' the server is also stopped after an exception.
                objUCSAPICOM.ServerStop()
                objUCSAPICOM = Nothing

            Catch ex As Exception
                ' The bar shows the exception, which is not rethrown, so the database erase below
                ' still runs after a terminal failure.
                If Not e Is Nothing Then
                    e.UpdateProgress(98, ex.Message)
                    Sleep(1000)
                End If
                ' The inner empty Catch keeps a second failure during ServerStop from escaping the
                ' handler.
                If objUCSAPICOM IsNot Nothing Then
                    Try
                        objUCSAPICOM.ServerStop()
                    Catch
                    End Try
                End If
                objUCSAPICOM = Nothing
            End Try
            ' Runs after the terminal stage whatever its outcome. Exceptions from Open or
            ' ExecuteNonQuery are not caught here and go to the caller.
            If chkDelete.Checked Then
                Dim EQuery As String = ""
                Dim ConnErase As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                Try
                    ConnErase.Open()

                    ' The command has no WHERE clause, so every row of Table47 is removed.
                    EQuery = " Delete from Table47"
                    Dim cmdErase As New SqlCommand(EQuery, ConnErase)
                    cmdErase.ExecuteNonQuery()
                Finally
                    ' Finally closes the connection even when the delete throws.
                    ConnErase.Close()
                End Try

                ' Rebinds the grid only when the table was erased.
                BindGrid()
            End If

            ' Resets the bar to 0 with empty text once the work is finished.
            If Not e Is Nothing Then ' Update progress bar to 0
                e.UpdateProgress(0, "")
            End If
        End If

    End Sub
End Class
