' Deletes the fingerprint users for the selected cards from each terminal ticked in
' ChkBoxController, reports localized progress through the optional object e, and can then delete
' the same card rows from Table47. Card numbers come from the DataGrid selection and are read back
' from Table47 with a parameterized IN list. With no grid selection, every row of Table47 is
' processed and the database delete is skipped. The COM server is started once and a delete is
' issued per card per terminal. Completion is detected by polling the bConnected, bActive and
' bDeleteAllFinger fields in one-second steps, and the server is stopped before the database
' delete and also in the exception path.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Math
Imports System.Text
Imports System.Threading
Imports System.Configuration
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports System.Net.Mail
Imports System.Web.UI.HtmlControls

Partial Public Class fingerprintUtility
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' e is late-bound and must offer UpdateProgress(position[, text]) and IsStopped. When e is
    ''' Nothing, the method runs with no progress messages and no stop checks.
    ''' </summary>
    Sub ClearTemplateVirdiSelected(Optional ByRef e As Object = Nothing)
        Dim deviceIP As String = ""
        Dim devicePort As String = ""

        Dim eventSucess As Boolean = False
        Dim intCounter As Integer = 1

        Dim ProgPosition As Integer = 0

        If Not e Is Nothing Then
            ' ProgPosition rises by 5 per report and wraps to 1 once it reaches 100, so nineteen
            ' steps show 5 to 95 and the twentieth shows 1. Here the text-less UpdateProgress call
            ' is sent only on that wrap.
            ProgPosition += 5
            If ProgPosition >= 100 Then
                ProgPosition = 1
                e.UpdateProgress(ProgPosition)
            End If
            ' Session("DL") picks the message language. th-TH reuses the English text, and any
            ' other value sends no message for this step.
            Select Case Session("DL").ToString
                Case "en-US"
                    e.UpdateProgress(ProgPosition, "Initial communication .. .")
                Case "pt-BR"
                    e.UpdateProgress(ProgPosition, "Comunicação inicial ...")
                Case "es-ES"
                    e.UpdateProgress(ProgPosition, "Comunicación inicial ....")
                Case "th-TH"
                    e.UpdateProgress(ProgPosition, "Initial communication .. .")
                Case Else
            End Select
        End If

        ' At least one ticked terminal is required. The check runs before the database connection
        ' is opened, so the early return leaves no open connection.
        Dim ChkBoxCount As Integer = 0
        For i As Integer = 0 To ChkBoxController.Items.Count - 1
            If ChkBoxController.Items(i).Selected Then
                ChkBoxCount = ChkBoxCount + 1
            End If
        Next
        If ChkBoxCount = 0 Then
            If Not e Is Nothing Then
                ' The message is shown at position 98 for one second, then the bar is cleared with
                ' position 0 and empty text.
                ProgPosition = 98
                Select Case Session("DL").ToString
                    Case "en-US"
                        e.UpdateProgress(ProgPosition, "No device selected to proceed ! ")
                    Case "pt-BR"
                        e.UpdateProgress(ProgPosition, "Nenhum dispositivo selecionado para continuar !")
                    Case "es-ES"
                        e.UpdateProgress(ProgPosition, "No hay ningún dispositivo seleccionado para continuar !")
                    Case "th-TH"
                        e.UpdateProgress(ProgPosition, "No device selected to proceed ! ")
                    Case Else
                End Select
                Thread.Sleep(1000)
                e.UpdateProgress(0, "")
            End If
            Exit Sub
        End If
        Dim Conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Conn.Open()

        Dim strUserId As String = ""
        Dim DS_User As New DataSet
        Dim DA_User As SqlDataAdapter
        Dim strSQl_User As String

        Dim strFilterDG As String = ""
        Dim strFilterDG1 As String = ""
        Dim CardParams As New List(Of String)

        ' Each selected grid value becomes its own @CardN parameter. For example, three selected
        ' cards give the list "@Card0,@Card1,@Card2" with values CardParams(0) to CardParams(2),
        ' so card numbers never enter the SQL text.
        If DataGrid.Selection.Count > 0 Then
            Dim CCards As List(Of Object) = DataGrid.GetSelectedFieldValues(New String() {"Table47_01"})
            Dim Cardsb As StringBuilder = New StringBuilder(CCards(0).ToString)
            If CCards.Count > 0 Then
                For i As Integer = 0 To CCards.Count - 1
                    If i = 0 Then
                        strFilterDG1 &= "@Card" & i
                    Else
                        strFilterDG1 &= ",@Card" & i
                    End If
                    CardParams.Add(CCards(i).ToString)
                Next
            End If
        End If

        ' Without a grid selection the filter stays empty and the query loads every row of
        ' Table47.
        If strFilterDG1 <> "" Then
            strFilterDG = " Where Table47_01 In(" & strFilterDG1 & ")"
        End If

        strSQl_User = "select * from Table47 " & strFilterDG
        DA_User = New SqlDataAdapter(strSQl_User, Conn)
        For iParam As Integer = 0 To CardParams.Count - 1
            DA_User.SelectCommand.Parameters.AddWithValue("@Card" & iParam, CardParams(iParam))
        Next
        ' The "Template" table is filled once and reused for every terminal below.
        DA_User.Fill(DS_User, "Template")

        Try
            objUCSAPICOM = New UCSAPICOMLib.UCSAPI
            objTerminalUserData = objUCSAPICOM.TerminalUserData

            ' ServerStart listens on port 9870. ErrorCode 0 sets bActive to 1 and anything else
            ' sets it to 0; bActive = 0 makes each wait loop below end after its first one-second
            ' sleep.
            objUCSAPICOM.ServerStart(BS_MAX_TEMPLATE_PER_USER, 9870)
            If objUCSAPICOM.ErrorCode = 0 Then
                bActive = 1
            Else
                bActive = 0
            End If

            ' Waits up to 30 seconds for bConnected, which this method never sets, so the wait
            ' ends early only if the field changes outside it or the server failed to start. The
            ' devices are processed even if no connection was seen.
            For TryConnect As Integer = 1 To 30
                If Not e Is Nothing Then
                    ProgPosition += 5
                    If ProgPosition >= 100 Then
                        ProgPosition = 1
                        e.UpdateProgress(ProgPosition)
                    End If

                    Select Case Session("DL").ToString
                        Case "en-US"
                            e.UpdateProgress(ProgPosition, "Initial communication .. ." & TryConnect)
                        Case "pt-BR"
                            e.UpdateProgress(ProgPosition, "Comunicação inicial ..." & TryConnect)
                        Case "es-ES"
                            e.UpdateProgress(ProgPosition, "Comunicación inicial ...." & TryConnect)
                        Case "th-TH"
                            e.UpdateProgress(ProgPosition, "Initial communication .. ." & TryConnect)
                        Case Else
                    End Select

                End If
                Thread.Sleep(1000)
                If bConnected = True OrElse bActive = 0 Then
                    Exit For
                End If
            Next

            For i1 As Integer = 0 To ChkBoxController.Items.Count - 1
                ' A stop request ends the terminal loop, but the code after the loops still stops
                ' the server and, if chkDelete is ticked, deletes the database rows.
                If Not e Is Nothing AndAlso e.IsStopped Then
                    e.UpdateProgress(0, "")
                    Exit For
                End If
                If ChkBoxController.Items(i1).Selected = True Then
                    ' Each checkbox value is a comma list: field 0 is the IP, field 1 the port and
                    ' field 3 the terminal ID passed to the delete; field 2 is not read. A value
                    ' with fewer than four fields throws IndexOutOfRangeException, which the Catch
                    ' reports.
                    Dim deviceFields() As String = ChkBoxController.Items(i1).Value.ToString.Split(",")
                    deviceIP = deviceFields(0)
                    devicePort = deviceFields(1)

                    Dim StrID As String = deviceFields(3)

                    If Not e Is Nothing Then
                        ProgPosition += 5
                        If ProgPosition >= 100 Then
                            ProgPosition = 1
                        End If
                        Select Case Session("DL").ToString
                            Case "en-US"
                                e.UpdateProgress(ProgPosition, "Communicate with device : <" & deviceIP & ">")
                            Case "pt-BR"
                                e.UpdateProgress(ProgPosition, "Comunique-se com o dispositivo: <" & deviceIP & ">")
                            Case "es-ES"
                                e.UpdateProgress(ProgPosition, "Comunicarse con el dispositivo: <" & deviceIP & ">")
                            Case "th-TH"
                                e.UpdateProgress(ProgPosition, "Communicate with device : <" & deviceIP & ">")
                            Case Else
                        End Select
                    End If

                    For i As Integer = 0 To DS_User.Tables("Template").Rows.Count - 1
                        If Not e Is Nothing AndAlso e.IsStopped Then
                            e.UpdateProgress(0, "")
                            Exit For
                        End If
                        ' Val reads the leading numeric part of the card text, so a card that does
                        ' not start with digits gives 0.
                        Dim UserNumber_Int64 As Int64 = Val(DS_User.Tables("Template").Rows(i).Item("Table47_01").ToString)
                        Dim UserNumber As Integer

                        ' UserNumber is an Int32. Card numbers above 2147483647 take the low four
                        ' bytes of the number, not a numeric conversion.
                        If Val(UserNumber_Int64) > 2147483647 Then
                            ' Example: card 3000000000 is 0xB2D05E00, and its low four bytes read
                            ' back as an Int32 give -1294967296. GetBytes and ToInt32 use the same
                            ' byte order, so the low 32 bits are kept on any platform.
                            Dim bytes() As Byte = BitConverter.GetBytes(UserNumber_Int64)
                            UserNumber = BitConverter.ToInt32(bytes, 0)
                        Else
                            UserNumber = Val(UserNumber_Int64)
                        End If
                        ' With EnableVirdi34bit set to YES in any letter case, the terminal user
                        ' ID comes from GetCardFPUserID on the raw card text and the Int32 value
                        ' above is not used. Otherwise the Int32 value, possibly negative, is
                        ' widened back to Int64.
                        If UCase(ConfigurationManager.AppSettings("EnableVirdi34bit")) = "YES" Then
                            UserNumber_Int64 = GetCardFPUserID(DS_User.Tables("Template").Rows(i).Item("Table47_01").ToString)
                        Else
                            UserNumber_Int64 = UserNumber
                        End If

                        ' The flag is cleared before each delete so that a True seen in the wait
                        ' below belongs to this card; this method never sets it to True itself.
                        bDeleteAllFinger = False

                        ' The first argument is always 0, and the second is the terminal ID from
                        ' field 3 converted with Val.
                        objTerminalUserData.DeleteUserFromTerminal(0, Val(StrID), UserNumber_Int64)

                        ' Waits up to 30 one-second polls per card per terminal. For example, 10
                        ' cards on 2 terminals with no replies take about 600 seconds, plus one
                        ' second per message shown. A stop request leaves this wait with the flag
                        ' still False, so a failure message is shown for that card.
                        For TryConnect As Integer = 1 To 30
                            If Not e Is Nothing AndAlso e.IsStopped Then
                                e.UpdateProgress(0, "")
                                Exit For
                            End If

                            Thread.Sleep(1000)
                            If bDeleteAllFinger = True OrElse bActive = 0 Then
                                Exit For
                            End If
                        Next
                        ' The message shows the card number from the row, not the converted
                        ' terminal user ID.
                        If bDeleteAllFinger = True Then
                            If Not e Is Nothing Then
                                ProgPosition += 5
                                If ProgPosition >= 100 Then
                                    ProgPosition = 1
                                    e.UpdateProgress(ProgPosition)
                                End If
                                Select Case Session("DL").ToString
                                    Case "en-US"
                                        e.UpdateProgress(ProgPosition, "Success to delete Fingerprint Templates On This Device : <" & DS_User.Tables("Template").Rows(i).Item("Table47_01").ToString & "> ")
                                    Case "pt-BR"
                                        e.UpdateProgress(ProgPosition, "Sucesso para apagar impressões digitais neste dispositivo : <" & DS_User.Tables("Template").Rows(i).Item("Table47_01").ToString & "> ")
                                    Case "es-ES"
                                        e.UpdateProgress(ProgPosition, "El éxito para eliminar plantillas de huellas dactilares en este dispositivo : <" & DS_User.Tables("Template").Rows(i).Item("Table47_01").ToString & "> ")
                                    Case "th-TH"
                                        e.UpdateProgress(ProgPosition, "Success to delete Fingerprint Templates On This Device : <" & DS_User.Tables("Template").Rows(i).Item("Table47_01").ToString & "> ")
                                    Case Else
                                End Select
                                Thread.Sleep(1000)
                            End If
                        Else
                            If Not e Is Nothing Then
                                ProgPosition += 5
                                If ProgPosition >= 100 Then
                                    ProgPosition = 1
                                    e.UpdateProgress(ProgPosition)
                                End If
                                Select Case Session("DL").ToString
                                    Case "en-US"
                                        e.UpdateProgress(ProgPosition, "Fail to delete Fingerprint Templates On This Device : <" & DS_User.Tables("Template").Rows(i).Item("Table47_01").ToString & "> ")
                                    Case "pt-BR"
                                        e.UpdateProgress(ProgPosition, "Falha ao apagar impressões digitais neste dispositivo : <" & DS_User.Tables("Template").Rows(i).Item("Table47_01").ToString & "> ")
                                    Case "es-ES"
                                        e.UpdateProgress(ProgPosition, "Error al eliminar plantillas de huellas dactilares en este dispositivo : <" & DS_User.Tables("Template").Rows(i).Item("Table47_01").ToString & "> ")
                                    Case "th-TH"
                                        e.UpdateProgress(ProgPosition, "Fail to delete Fingerprint Templates On This Device : <" & DS_User.Tables("Template").Rows(i).Item("Table47_01").ToString & "> ")
                                    Case Else
                                End Select
                                Thread.Sleep(1000)
                            End If
                        End If
                    Next
                End If
            Next

            ' The server is stopped once, after all terminals have been processed.
            objUCSAPICOM.ServerStop()
            objUCSAPICOM = Nothing
            If strFilterDG1 <> "" Then
                ' Rows are deleted only when there is a grid selection and chkDelete is ticked,
                ' whether or not any terminal reported success. A new parameter set is built
                ' because this command is separate from the adapter's select command.
                If chkDelete.Checked = True Then
                    strSQl_User = " Delete from Table47 Where Table47_01 In(" & strFilterDG1 & ")"
                    Dim mySqlCmd As New SqlCommand(strSQl_User, Conn)
                    For iParam As Integer = 0 To CardParams.Count - 1
                        mySqlCmd.Parameters.AddWithValue("@Card" & iParam, CardParams(iParam))
                    Next
                    mySqlCmd.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception
            ' Any exception ends the run: the bar shows it, and the server is stopped. If it
            ' happens before the database step, no rows are deleted.
            If Not e Is Nothing Then
                e.UpdateProgress(98, ex.Message)
                Thread.Sleep(1000)
            End If
            If objUCSAPICOM IsNot Nothing Then
                Try
                    objUCSAPICOM.ServerStop()
                Catch
                End Try
            End If
            objUCSAPICOM = Nothing
        End Try
        ' The bar is cleared and the connection closed on both the normal path and the
        ' caught-exception path.
        If Not e Is Nothing Then
            e.UpdateProgress(0, "")
        End If
        Conn.Close()
        Exit Sub
    End Sub

End Class
