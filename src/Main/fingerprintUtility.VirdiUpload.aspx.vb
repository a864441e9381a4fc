' Reads fingerprint templates from the Virdi terminals ticked in ChkBoxController, shows them in
' DataGrid and, if asked, writes them to Table47. UploadTmpVirdi starts the UCSAPI server and
' waits for bConnected. For each selected device it then requests the user list and each user's
' template, sleeping one second at a time until fields such as bEventGetAllUser and bstrFIR change
' or a limit runs out. UpdateTmp stores one template per card after making sure the card and
' finger records exist. Progress text goes to the optional e object in the language held in
' Session "DL".
Imports System.Data.SqlClient
Imports UCSAPICOMLib
Imports UCBioBSPCOMLib
Partial Public Class fingerprintUtility

    Inherits System.Web.UI.Page

    '--------------------------------------------------------------------------
    ' Server information
    '--------------------------------------------------------------------------
    ' Variables declaration
    Public objServerUserData As IServerUserData         'compact server user database
    ''' <summary>
    ''' Polled once a second after GetUserInfoListFromTerminal. It is cleared right after the wait
    ''' so that the next device's request waits again.
    ''' </summary>
    Public bEventGetAllUser As Boolean                  'TerminalUserData.GetUserInfoListFromTerminal finished; current device info read from terminal database
    ''' <summary>
    ''' Cleared before each GetUserDataFromTerminal call and then polled, so a non-empty value means
    ''' that user's template arrived. If it is still empty after the wait, the row keeps an empty
    ''' template.
    ''' </summary>
    Public bstrFIR As String                            'Template read from the terminal; current user template
    ''' <summary>
    ''' Read only when EnableVirdi34bit is YES. A non-empty value is parsed as hexadecimal to become
    ''' the card number.
    ''' </summary>
    Public bstrVirdiRFID As String
    '--------------------------------------------------------------------------


    ' Variables declaration
    Public objDevice As IDevice
    Public objExtraction As IExtraction
    Public objMatching As IMatching
    Public objFPData As IFPData
    Public objFPImage As IFPImage
    ''' <summary>
    ''' Loaded from Session "objDTFingerUser" for each device. It is reread from the terminal only
    ''' when it has no rows.
    ''' </summary>
    Private objDTFingerUser As DataTable              'current datatable containing fingerprint id list

    ''' <summary>
    ''' Declared WithEvents so the class can handle events raised by the biometric component.
    ''' </summary>
    Public WithEvents objUCBioBSP As UCBioBSP

    ''' <summary>
    ''' saveDB decides whether each template read is also stored through UpdateTmp. e is late-bound
    ''' and must offer UpdateProgress and IsStopped. When e is Nothing, the method still runs but
    ''' reports no progress and cannot be cancelled.
    ''' </summary>
    Public Sub UploadTmpVirdi(ByVal saveDB As Boolean, Optional ByRef e As Object = Nothing)
        '--------------------------------------------------------------------------
        ' Methods declaration
        Dim I As Long
        Dim MaxUser As Long
        Dim iPosDeviceId As Long
        Dim iPosTmpIndex As Long
        Dim iPosUserName As Long
        Dim lngTmpIndex As Long
        Dim CardLengthType As Boolean
        Dim bstrAllFingerSelectionText As String
        Dim bstrAllFingerSelectionValue As String
        Dim bstrAllFingerSelectionDeviceNo As String
        Dim objDtrow As DataRow
        Dim dt As DataTable
        Dim iloop As Integer
        Dim iloop1 As Integer

        Dim lProgress As Integer
        lProgress = 0
        '-------------------------------------------------------------
        dt = New DataTable("FingerTemplate")
        ' The six string columns match the Table47 columns used by UpdateTmp. This method fills
        ' 01, 02, 03 and 05, and leaves 04 and 06 empty.
        dt.Columns.Add("Table47_01", Type.GetType("System.String"))
        dt.Columns.Add("Table47_02", Type.GetType("System.String"))
        dt.Columns.Add("Table47_03", Type.GetType("System.String"))
        dt.Columns.Add("Table47_04", Type.GetType("System.String"))
        dt.Columns.Add("Table47_05", Type.GetType("System.String"))
        dt.Columns.Add("Table47_06", Type.GetType("System.String"))

        ' Progress goes up by 5 per step. When it reaches 100 it wraps to 1 so the bar keeps
        ' moving.
        If Not (e Is Nothing) Then
            lProgress = lProgress + 5
            If lProgress >= 100 Then
                lProgress = 1
                e.UpdateProgress(lProgress)
            End If
            ' Only en-US, pt-BR, es-ES and th-TH produce a message; any other culture value
            ' updates nothing here.
            Select Case Session.Item("DL").ToString
                Case "en-US"
                    e.UpdateProgress(lProgress, "Initial communication .. .")
                Case "pt-BR"
                    e.UpdateProgress(lProgress, "Comunicação inicial ...")
                Case "es-ES"
                    e.UpdateProgress(lProgress, "Comunicación inicial ....")
                Case "th-TH"
                    e.UpdateProgress(lProgress, "Initial communication .. .")
            End Select

        End If
        lngTmpIndex = 0
        CardLengthType = False
        '--------------------------------------------------------------------------

        iPosTmpIndex = 400
        iPosDeviceId = 0
        iPosUserName = 0
        MaxUser = 0
        I = 400
        Try
            '--------------------------------------------------------------------------
            ' COM Component initialization
            objUCSAPICOM = New UCSAPIClass()
            objTerminalUserData = objUCSAPICOM.TerminalUserData
            objServerUserData = objUCSAPICOM.ServerUserData

            ' COM Component initialization
            objUCBioBSP = New UCBioBSPClass
            objDevice = objUCBioBSP.Device
            objExtraction = objUCBioBSP.Extraction
            objMatching = objUCBioBSP.Matching
            objFPData = objUCBioBSP.FPData
            objFPImage = objUCBioBSP.FPImage
            '--------------------------------------------------------------------------
            ' Server initialization
            objUCSAPICOM.ServerStart(BS_MAX_TEMPLATE_PER_USER, 9870)
            If objUCSAPICOM.ErrorCode = 0 Then 'BS_SUCCESS = 0,
                bActive = 1                    'server active
            Else
                bActive = 0                    'server not active
            End If
            '--------------------------------------------------------------------------
            For iloop = 1 To 30
                If Not (e Is Nothing) Then
                    lProgress = lProgress + 5
                    Select Case Session.Item("DL").ToString
                        Case "en-US"
                            e.UpdateProgress(lProgress, "Initial communication .. ." + CStr(iloop))
                        Case "pt-BR"
                            e.UpdateProgress(lProgress, "Comunicação inicial ..." + CStr(iloop))
                        Case "es-ES"
                            e.UpdateProgress(lProgress, "Comunicación inicial ...." + CStr(iloop))
                        Case "th-TH"
                            e.UpdateProgress(lProgress, "Initial communication .. ." + CStr(iloop))
                    End Select

                End If
                System.Threading.Thread.Sleep(1000)
                If bConnected = True OrElse bActive = 0 Then
                    Exit For
                End If
            Next iloop
            Dim icheckbox As Integer
            Dim xlocCheckbox As Integer
            icheckbox = 0
            ' Counts the ticked devices. With none selected, the user gets a message for one
            ' second, the server is stopped and the method returns without touching the grid.
            For xlocCheckbox = 0 To ChkBoxController.Items.Count - 1

                If ChkBoxController.Items(xlocCheckbox).Selected = True Then
                    icheckbox = icheckbox + 1
                End If

            Next
            If icheckbox = 0 Then
                If Not (e Is Nothing) Then

                    lProgress = 98
                    Select Case Session.Item("DL").ToString
                        Case "en-US"
                            e.UpdateProgress(lProgress, "No device selected to proceed ! ")
                        Case "pt-BR"
                            e.UpdateProgress(lProgress, "Nenhum dispositivo selecionado para continuar !")
                        Case "es-ES"
                            e.UpdateProgress(lProgress, "No hay ningún dispositivo seleccionado para continuar !")
                        Case "th-TH"
                            e.UpdateProgress(lProgress, "No device selected to proceed ! ")
                    End Select
                    System.Threading.Thread.Sleep(1000)
                    e.UpdateProgress(0, "")
                End If
                ' Server stop
                objUCSAPICOM.ServerStop()
                objUCSAPICOM = Nothing
                Exit Sub
            End If

            ' e.IsStopped is checked before each checkbox item. Leaving the loop still stops the
            ' server and binds whatever rows were already collected.
            For xlocCheckbox = 0 To ChkBoxController.Items.Count - 1
                If Not (e Is Nothing) AndAlso e.IsStopped Then
                    e.UpdateProgress(0, "")
                    Exit For
                End If
                If ChkBoxController.Items(xlocCheckbox).Selected = True Then
                    bstrAllFingerSelectionText = ""
                    bstrAllFingerSelectionValue = ""
                    bstrAllFingerSelectionDeviceNo = ""
                    Dim Str() As String
                    ' The item value is comma-separated. Field 0 is the display text, field 1 is a
                    ' value, and field 3 is the terminal id passed to every terminal call. For
                    ' "Gate,5,x,12" the terminal id is "12"; field 2 is ignored.
                    Str = ChkBoxController.Items(xlocCheckbox).Value.ToString.Split(",")
                    bstrAllFingerSelectionText = Str(0)
                    bstrAllFingerSelectionValue = Str(1)
                    bstrAllFingerSelectionDeviceNo = Str(3)

                    If Not (e Is Nothing) Then
                        lProgress = lProgress + 5
                        If lProgress >= 100 Then
                            lProgress = 1
                        End If
                        Select Case Session.Item("DL").ToString
                            Case "en-US"
                                e.UpdateProgress(lProgress, "Communicate with device : <" & bstrAllFingerSelectionText & ">")
                            Case "pt-BR"
                                e.UpdateProgress(lProgress, "Comunique-se com o dispositivo: <" & bstrAllFingerSelectionText & ">")
                            Case "es-ES"
                                e.UpdateProgress(lProgress, "Comunicarse con el dispositivo: <" & bstrAllFingerSelectionText & ">")
                            Case "th-TH"
                                e.UpdateProgress(lProgress, "Communicate with device : <" & bstrAllFingerSelectionText & ">")
                        End Select
                    End If


                    ' The user list is shared through the session. Once it holds rows, later
                    ' ticked devices reuse those rows instead of asking their own terminal for a
                    ' list.
                    objDTFingerUser = Session.Item("objDTFingerUser")
                    If objDTFingerUser.Rows.Count <= 0 Then   'Para. prevenir loop repetido de GetUserInfoListFromTerminal no que já foi carregado

                        ' Clear list
                        objDTFingerUser.Clear()

                        ' Start reading layer
                        objTerminalUserData.GetUserInfoListFromTerminal(0, bstrAllFingerSelectionDeviceNo)
                        ' Waits up to 60 seconds for the user list, or less if the server is
                        ' inactive.
                        For iloop = 1 To 60
                            System.Threading.Thread.Sleep(1000)
                            If bEventGetAllUser = True OrElse bActive = 0 Then
                                Exit For
                            End If
                        Next iloop
                        bEventGetAllUser = False
                    End If

                    ' Store the template into the server database
                    For iloop = 0 To objDTFingerUser.Rows.Count - 1
                        objDtrow = dt.NewRow
                        ' The UserID is padded to ten digits to form the card key, e.g. "123"
                        ' becomes "0000000123". A non-numeric id gives "0000000000".
                        objDtrow.Item("Table47_01") = Format(Val(objDTFingerUser.Rows(iloop).Item("UserID")), "0000000000")
                        objDtrow.Item("Table47_02") = objDTFingerUser.Rows(iloop).Item("UserName")
                        objDtrow.Item("Table47_03") = objDTFingerUser.Rows(iloop).Item("UserID")
                        bstrFIR = ""
                        If Not (e Is Nothing) Then
                            lProgress = lProgress + 2
                            If lProgress >= 100 Then
                                lProgress = 1
                                e.UpdateProgress(lProgress)
                            End If
                            Select Case Session.Item("DL").ToString
                                Case "en-US"
                                    e.UpdateProgress(lProgress, "Reading Templete No : <" & Format(Val(objDTFingerUser.Rows(iloop).Item("UserID")), "0000000000") & "> ")
                                Case "pt-BR"
                                    e.UpdateProgress(lProgress, "Leitura de impressões digitais : <" & Format(Val(objDTFingerUser.Rows(iloop).Item("UserID")), "0000000000") & "> ")
                                Case "es-ES"
                                    e.UpdateProgress(lProgress, "Lectura de huellas digitales : <" & Format(Val(objDTFingerUser.Rows(iloop).Item("UserID")), "0000000000") & "> ")
                                Case "th-TH"
                                    e.UpdateProgress(lProgress, "Reading Templete No : <" & Format(Val(objDTFingerUser.Rows(iloop).Item("UserID")), "0000000000") & "> ")
                            End Select
                        End If

                        ' Requests one user's template, then waits up to BS_MAX_TEMPLATE_PER_USER
                        ' seconds for bstrFIR to become non-empty.
                        objTerminalUserData.GetUserDataFromTerminal(0, bstrAllFingerSelectionDeviceNo, CInt(Val(objDTFingerUser.Rows(iloop).Item("UserID"))))
                        For iloop1 = 1 To BS_MAX_TEMPLATE_PER_USER
                            System.Threading.Thread.Sleep(1000)
                            If bstrFIR <> "" Then
                                Exit For
                            End If
                        Next iloop1

                        ' In 34-bit mode with an RFID value present, the card key becomes that hex
                        ' value in decimal. For example, "1A" gives 26, shown as "0000000026".
                        ' With no RFID value, the padded UserID is kept as the key.
                        If UCase(System.Configuration.ConfigurationManager.AppSettings("EnableVirdi34bit")) = "YES" Then
                            If bstrVirdiRFID = "" Then
                                bstrVirdiRFID = Format(Val(objDTFingerUser.Rows(iloop).Item("UserID")), "0000000000")

                            Else
                                objDtrow.Item("Table47_01") = Format(CLng("&H" & bstrVirdiRFID), "0000000000")

                            End If

                        End If

                        ' The row is added even when no template arrived. The grid then shows the
                        ' user with an empty Table47_05.
                        objDtrow.Item("Table47_05") = bstrFIR
                        dt.Rows.Add(objDtrow)

                        ' Both branches pass the same card key that the grid row shows in
                        ' Table47_01. Index 0 sends the template to column Table47_05.
                        If saveDB = True Then
                            If UCase(System.Configuration.ConfigurationManager.AppSettings("EnableVirdi34bit")) = "YES" Then
                                ' The card number is the value shown in column Table47_01 above.
                                UpdateTmp(CStr(objDtrow.Item("Table47_01")), 0, bstrFIR, CStr(objDTFingerUser.Rows(iloop).Item("UserName")))
                            Else
                                UpdateTmp(Format(Val(objDTFingerUser.Rows(iloop).Item("UserID")), "0000000000"), 0, bstrFIR, CStr(objDTFingerUser.Rows(iloop).Item("UserName")))
                            End If

                        End If
                    Next iloop
                End If

            Next
            ' Server stop
            objUCSAPICOM.ServerStop()
            objUCSAPICOM = Nothing

            ' The table is kept in Session "FingerTemplate" and the grid binds to it, so it can be
            ' used after this request. On the error path the grid is not rebound.
            Session.Item("FingerTemplate") = dt
            DataGrid.DataSource = Session.Item("FingerTemplate")
            DataGrid.DataBind()
            If Not (e Is Nothing) Then
                e.UpdateProgress(0, "")
            End If
        Catch ex As Exception
            ' Server stop
            If objUCSAPICOM IsNot Nothing Then
                Try
                    objUCSAPICOM.ServerStop()
                Catch
                End Try
            End If
            objUCSAPICOM = Nothing
            If Not (e Is Nothing) Then
                e.UpdateProgress(0, ex.Message.ToString)
                System.Threading.Thread.Sleep(2000)
                e.UpdateProgress(0, "")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Stores one template for a card. findex 0 writes Table47_05 and any other value writes
    ''' Table47_06. Before updating, it creates the card record and the finger record when the
    ''' checks report them missing, so the UPDATE has a row to hit.
    ''' </summary>
    Sub UpdateTmp(ByVal cardno As String, ByVal findex As Integer, ByVal tmp As String, ByVal CardName As String, Optional sPassword As String = "")
        Dim sqlstr As String

        Dim cn As SqlConnection
        Dim cm As SqlCommand

        ' A blank or whitespace template returns before any database work, so no empty card or
        ' finger records are created.
        If Trim(tmp) = "" Then Exit Sub

        ' Card record first, then finger record; the finger record is keyed by the same card
        ' number.
        If Not CheckCardDB(cardno) Then
            GenerateCardDBRecord(cardno, CardName)
        End If

        'Generate finger id record if not exist
        If Not CheckCardFingerprint(cardno) Then
            GenerateFingerRecord(cardno, CardName)
        End If

        'Save finger template
        If findex = 0 Then
            ' Only the column name differs between the two statements. The template and card
            ' number go in as parameters, not as text joined into the SQL.
            sqlstr = "UPDATE Table47 set "
            sqlstr = sqlstr & "Table47_05 = @tmp"
            sqlstr = sqlstr & " Where Table47_01=@cardno"
        Else
            sqlstr = "UPDATE Table47 set "
            sqlstr = sqlstr & "Table47_06 = @tmp"
            sqlstr = sqlstr & " Where Table47_01=@cardno"
        End If

        ' The connection string comes from the ConnStr app setting.
        cn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()
        Try
        cm = New SqlCommand(sqlstr, cn)
        cm.Parameters.AddWithValue("@tmp", tmp)
        cm.Parameters.AddWithValue("@cardno", cardno)
        cm.ExecuteNonQuery()
        Finally
        ' Closing in Finally releases the connection even when ExecuteNonQuery throws; the
        ' exception still goes to the caller.
        cn.Close()
        End Try

    End Sub


End Class
