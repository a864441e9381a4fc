' Removes fingerprint templates and user records from every device ticked in ChkBoxController, for
' the rows selected in DataGrid, and can also delete those Table47 rows from the database.
' ClearTemplateSelected first counts the ticked devices. It then loads the matching Table47 rows
' through a parameterized IN list. For each ticked device and each loaded row, it opens a new
' network connection, deletes the enroll data and the user, and disconnects. When a progress
' object is passed, each stage reports a message in the language held in Session("DL"), and the
' loops end once the object reports IsStopped.
Imports System
Imports System.Data
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Web
Imports System.IO.Ports
Imports System.Web.UI.WebControls
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxGridView.Rendering
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Utils
Imports DevExpress.Web
Imports System.Web.Configuration
Imports EO.Web
Imports VideoOS.Platform
Imports System.Text


Partial Class fingerprintUtility
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' e is late-bound: any object that exposes UpdateProgress(Integer[, String]) and IsStopped
    ''' will work. Passing Nothing runs the same device and database work with no progress reporting
    ''' and no pauses.
    ''' </summary>
    Public Sub ClearTemplateSelected(Optional ByRef e As Object = Nothing)


        Dim iSuccessConnect As Boolean

        Dim myConnection As SqlConnection
        Dim myCommand2 As SqlDataAdapter
        Dim myDS2 As DataSet
        Dim commandStr As String
        Dim cmdTmp As SqlCommand
        ' Progress grows by 5 for each step and drops to 1 when it reaches 100, so the bar cycles
        ' instead of tracking real completion. For example, the twentieth step takes it from 95 to
        ' 100, and it becomes 1.
        Dim PrgCount As Integer = 0
        Dim tmpMachine As String = ""
        Dim tmpMachinePort As String = ""
        Dim tmpMachineCode As String = ""
        Dim count As Integer = 1
        Dim idx As Integer
        Dim idx0 As Integer

        If e IsNot Nothing Then
            PrgCount += 5

            If PrgCount >= 100 Then
                PrgCount = 1
                e.UpdateProgress(PrgCount)
            End If
            ' Session("DL") must hold a value. Only these four language codes send a message, and
            ' any other code skips the update.
            Select Case Session("DL").ToString
                Case "en-US"
                    e.UpdateProgress(PrgCount, "Initial communication .. .")
                Case "pt-BR"
                    e.UpdateProgress(PrgCount, "Comunicação inicial ...")
                Case "es-ES"
                    e.UpdateProgress(PrgCount, "Comunicación inicial ....")
                Case "th-TH"
                    e.UpdateProgress(PrgCount, "Initial communication .. .")
            End Select
        End If
        ' Counts the ticked devices first, so that no database connection is opened when there is
        ' nothing to do.
        Dim SelCount As Integer = 0

        For i As Integer = 0 To ChkBoxController.Items.Count - 1
            If ChkBoxController.Items(i).Selected Then
                SelCount = SelCount + 1
            End If
        Next

        ' With no device ticked, the warning stays on screen for one second, the bar resets to 0,
        ' and the method ends.
        If SelCount = 0 Then
            If e IsNot Nothing Then
                PrgCount = 98

                Select Case Session("DL").ToString
                    Case "en-US"
                        e.UpdateProgress(PrgCount, "No device selected to proceed ! ")
                    Case "pt-BR"
                        e.UpdateProgress(PrgCount, "Nenhum dispositivo selecionado para continuar !")
                    Case "es-ES"
                        e.UpdateProgress(PrgCount, "No hay ningún dispositivo seleccionado para continuar !")
                    Case "th-TH"
                        e.UpdateProgress(PrgCount, "No device selected to proceed ! ")
                End Select
                Threading.Thread.Sleep(1000)

                e.UpdateProgress(0, "")
            End If
        Else


            ' The connection string comes from the ConnStr appSettings key. The connection is
            ' opened before the Try, and the Finally block closes it.
            myConnection = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            myConnection.Open()
            Try

            commandStr = ""
            myDS2 = New DataSet

            Dim SqlWhere As String = ""
            Dim sqlStatus As String = ""
            Dim sqlStatusValues As New List(Of String)
            ' Get Selected row items ID ()
            If Me.DataGrid.Selection.Count > 0 Then
                Dim aList As List(Of Object)
                ' Reads the Table47_01 value of each selected grid row. These values choose both
                ' the rows loaded here and the rows that may be deleted later.
                aList = Me.DataGrid.GetSelectedFieldValues(New String() {"Table47_01"})

                Dim strb As StringBuilder
                strb = New StringBuilder(aList(0).ToString())
                If aList.Count > 0 Then
                    For i As Integer = 0 To aList.Count - 1
                        If i = 0 Then
                            ' Builds placeholder names in order. For example, three selected rows
                            ' give "@p0,@p1,@p2", while sqlStatusValues keeps the values in the
                            ' same order, so parameter i matches placeholder i.
                            sqlStatus = sqlStatus + "@p" + i.ToString
                        Else
                            sqlStatus = sqlStatus + ",@p" + i.ToString
                        End If
                        sqlStatusValues.Add(aList(i).ToString)
                    Next i
                End If

            End If
            ' When no grid row is selected, sqlStatus stays empty, no Where clause is added, and
            ' the select below loads every Table47 row.
            If sqlStatus <> "" Then
                SqlWhere = " Where Table47_01 In(" + sqlStatus + ")"
            End If

            commandStr = "select * from Table47 " & SqlWhere
            myCommand2 = New SqlDataAdapter(commandStr, myConnection)
            ' Each placeholder is bound by AddWithValue to its value as a string, so the key
            ' values are never joined into the SQL text.
            For i As Integer = 0 To sqlStatusValues.Count - 1
                myCommand2.SelectCommand.Parameters.AddWithValue("@p" + i.ToString, sqlStatusValues(i))
            Next i
            myCommand2.Fill(myDS2, "Template")

            For idx = 0 To ChkBoxController.Items.Count - 1
                If e IsNot Nothing AndAlso e.IsStopped Then
                    e.UpdateProgress(0, "")
                    Exit For
                End If
                If ChkBoxController.Items(idx).Selected = True Then
                    ' A ticked item's value must contain at least three comma-separated parts:
                    ' address, port and code. Fewer parts make the indexing below throw.
                    Dim ListItems = ChkBoxController.Items(idx).Value.ToString
                    Dim items() = ListItems.Split(",")
                    tmpMachine = items(0)
                    tmpMachinePort = items(1)
                    tmpMachineCode = items(2)

                    If e IsNot Nothing Then
                        PrgCount += 5
                        If PrgCount >= 100 Then
                            PrgCount = 1
                        End If
                        Select Case Session("DL").ToString
                            Case "en-US"
                                e.UpdateProgress(PrgCount, "Communicate with device : <" & tmpMachine & ">")
                            Case "pt-BR"
                                e.UpdateProgress(PrgCount, "Comunique-se com o dispositivo: <" & tmpMachine & ">")
                            Case "es-ES"
                                e.UpdateProgress(PrgCount, "Comunicarse con el dispositivo: <" & tmpMachine & ">")
                            Case "th-TH"
                                e.UpdateProgress(PrgCount, "Communicate with device : <" & tmpMachine & ">")
                        End Select
                    End If

                    ' Inner loop over the loaded rows. Each row gets its own CZKEM object and
                    ' connection, so one device is connected once per template.
                    For idx0 = 0 To myDS2.Tables("Template").Rows.Count - 1
                        If e IsNot Nothing AndAlso e.IsStopped Then
                            e.UpdateProgress(0, "")
                            Exit For
                        End If
                        Dim savedEnrollNumber As String = ""
                        Dim iUserID As Integer


                        Dim axCZKEM1 As zkemkeeper.CZKEM = New zkemkeeper.CZKEM


                        ' Val turns the port text into a number, and text that is not numeric
                        ' gives 0. If the connection fails, the row is skipped with no message.
                        iSuccessConnect = axCZKEM1.Connect_Net(tmpMachine, Val(tmpMachinePort))


                        If iSuccessConnect Then
                            ' These first id calculations are overwritten. The id actually sent to
                            ' the device comes from the ZKMIFARE branch below.
                            savedEnrollNumber = Val(myDS2.Tables("Template").Rows(idx0).Item("Table47_01").ToString)

                            If Val(savedEnrollNumber) > 2147483647 Then
                                iUserID = BitConverter.ToInt32(BitConverter.GetBytes(Val(savedEnrollNumber)), 0)
                            Else
                                iUserID = Val(savedEnrollNumber)
                            End If

                            iUserID = GetCardFPUserID(myDS2.Tables("Template").Rows(idx0).Item("Table47_01").ToString)

                            savedEnrollNumber = iUserID

                            ' UCase makes the check case-insensitive. "NO" uses the numeric value
                            ' of Table47_01 directly. Any other setting, including a missing one,
                            ' runs the value through GetCardFPUserID.
                            If UCase(ConfigurationManager.AppSettings("ZKMIFARE")) = "NO" Then
                                iUserID = Val(myDS2.Tables("Template").Rows(idx0).Item("Table47_01").ToString)
                                savedEnrollNumber = iUserID
                            Else
                                iUserID = GetCardFPUserID(myDS2.Tables("Template").Rows(idx0).Item("Table47_01").ToString)
                                savedEnrollNumber = iUserID
                            End If

                            ' On success, the user record is also removed, a success message is
                            ' reported and RefreshData is called. A failure only produces a
                            ' message.
                            If axCZKEM1.DeleteEnrollData(1, savedEnrollNumber, 1, 12) Then '<- delete fingerprint here
                                ' just delete the user without validating
                                Try
                                    ' Exceptions from removing the user are swallowed, so one bad
                                    ' user does not stop the remaining rows or devices.
                                    axCZKEM1.DeleteUserInfoEx(1, iUserID)
                                Catch ex As Exception
                                End Try


                                If e IsNot Nothing Then
                                    PrgCount += 5
                                    If PrgCount >= 100 Then
                                        PrgCount = 1
                                        e.UpdateProgress(PrgCount)
                                    End If
                                    Select Case Session("DL").ToString
                                        Case "en-US"
                                            e.UpdateProgress(PrgCount, "Success to delete Fingerprint Templates : <" & myDS2.Tables("Template").Rows(idx0).Item("Table47_01").ToString & "> ")
                                        Case "pt-BR"
                                            e.UpdateProgress(PrgCount, "Sucesso para apagar impressões digitais : <" & myDS2.Tables("Template").Rows(idx0).Item("Table47_01").ToString & "> ")
                                        Case "es-ES"
                                            e.UpdateProgress(PrgCount, "El éxito para eliminar plantillas de huellas dactilares : <" & myDS2.Tables("Template").Rows(idx0).Item("Table47_01").ToString & "> ")
                                        Case "th-TH"
                                            e.UpdateProgress(PrgCount, "Success to delete Fingerprint Templates : <" & myDS2.Tables("Template").Rows(idx0).Item("Table47_01").ToString & "> ")
                                    End Select
                                End If
                                ' Called only on the success path, after both deletions, so the
                                ' device applies the changes.
                                axCZKEM1.RefreshData(1) '<- update configuration parameters
                            Else
                                If e IsNot Nothing Then
                                    PrgCount = PrgCount + 5
                                    If PrgCount >= 100 Then
                                        PrgCount = 1
                                        e.UpdateProgress(PrgCount)
                                    End If
                                    Select Case Session("DL").ToString
                                        Case "en-US"
                                            e.UpdateProgress(PrgCount, "Fail to delete Fingerprint Templates : <" & myDS2.Tables("Template").Rows(idx0).Item("Table47_01").ToString & "> ")
                                        Case "pt-BR"
                                            e.UpdateProgress(PrgCount, "Falha ao excluir modelos de impressão digital : <" & myDS2.Tables("Template").Rows(idx0).Item("Table47_01").ToString & "> ")
                                        Case "es-ES"
                                            e.UpdateProgress(PrgCount, "Error al eliminar plantillas de huellas dactilares : <" & myDS2.Tables("Template").Rows(idx0).Item("Table47_01").ToString & "> ")
                                        Case "th-TH"
                                            e.UpdateProgress(PrgCount, "Fail to delete Fingerprint Templates : <" & myDS2.Tables("Template").Rows(idx0).Item("Table47_01").ToString & "> ")
                                    End Select
                                    ' Pauses for one second so the failure message can be read
                                    ' before the next row's message replaces it.
                                    Threading.Thread.Sleep(1000)
                                End If
                            End If
                            ' Runs whether the deletion above succeeded or not, and then the
                            ' device connection is closed for this row.
                            axCZKEM1.DelUserTmp(1, savedEnrollNumber, 1)
                            axCZKEM1.Disconnect()
                        End If
                        axCZKEM1 = Nothing
                    Next
                End If
            Next

            ' The database rows are deleted only when grid rows were selected and chkDelete is
            ' ticked. The delete uses the same placeholder list and values as the select, and it
            ' runs even if the device loops ended early through IsStopped.
            If sqlStatus <> "" Then
                If chkDelete.Checked = True Then
                    commandStr = " Delete from Table47 Where Table47_01 In(" + sqlStatus + ")"
                    cmdTmp = New SqlCommand(commandStr, myConnection)
                    For i As Integer = 0 To sqlStatusValues.Count - 1
                        cmdTmp.Parameters.AddWithValue("@p" + i.ToString, sqlStatusValues(i))
                    Next i
                    cmdTmp.ExecuteNonQuery()
                End If
            End If

            ' Clears the progress display after all devices are processed.
            If e IsNot Nothing Then
                e.UpdateProgress(0, "")
            End If
            Finally
            ' Closes the connection even when a device call or SQL command throws.
            myConnection.Close()
            End Try

        End If

    End Sub
End Class
