' Sends stored user records from Table47, with card data, PIN, authentication flags and
' fingerprint samples, to the terminals ticked in ChkBoxController through the UCSAPI and UCBioBSP
' COM objects. DownloadTmpVirdi loads the rows (all of them, or only those selected in DataGrid),
' starts the UCSAPI server, and waits for bConnected. It then fills objServerUserData once per row
' for each ticked terminal and calls AddUserToTerminal. Progress and errors go to e.UpdateProgress
' in the language held in Session("DL"), and e.IsStopped is polled so a run can be cancelled. The
' COM objects and the flags bConnected, bActive and bEventAddUser are page fields shared across
' the class, and the server is stopped on the normal, cancelled and failing paths.
Imports System.Configuration.ConfigurationManager
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.HttpServerUtility
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.IO.Ports
Imports System.Threading
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxTabControl
Imports System.Text
Imports System.Configuration
Imports System.Web.Configuration
Imports AdminSecurity
Imports EO.Internal

Partial Class fingerprintUtility

    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Passing selectedRecord as True limits the download to the rows selected in DataGrid. When e
    ''' is Nothing the method runs with no progress messages and cannot be cancelled.
    ''' </summary>
    Public Sub DownloadTmpVirdi(Optional ByVal selectedRecord As Boolean = False, Optional ByRef e As Object = Nothing)
        ' The percentage rises by 5 per stage or device and by 2 per user, and wraps to 1 once it
        ' reaches 100. For example, 95 plus 5 gives 100, which becomes 1, so a long run keeps
        ' cycling instead of overflowing the bar.
        Dim percentage As Integer = 0
        ' One connection serves both adapters and stays open through the device loop. It is closed
        ' on the success path and again at the end of the method.
        Dim Con As New SqlClient.SqlConnection(AppSettings("ConnStr"))
        Dim source1 As SqlClient.SqlDataAdapter
        Con.Open()
        Dim cmdTxt As String = ""
        Dim MyData As New DataSet

        Dim ableToDown As Integer = 0
        ' Rows of Table43 whose Table43_05 is '1' are loaded into the "Controller" table of
        ' MyData.
        Dim sourceSel As String = "select * from Table43 where Table43_05 = '1'"
        source1 = New SqlClient.SqlDataAdapter(sourceSel, Con)
        source1.Fill(MyData, "Controller")


        If e IsNot Nothing Then
            percentage = percentage + 5
            If percentage >= 100 Then
                percentage = 1
                e.UpdateProgress(percentage)
            End If
            ' Each message is picked by the culture code in Session("DL"). A code other than these
            ' four produces no message at this step, although the percentage still advances.
            Select Case Session("DL").ToString
                Case "en-US"
                    e.UpdateProgress(percentage, "Initial communication .. .")
                Case "pt-BR"
                    e.UpdateProgress(percentage, "Comunicação inicial ...")
                Case "es-ES"
                    e.UpdateProgress(percentage, "Comunicación inicial ....")
                Case "th-TH"
                    e.UpdateProgress(percentage, "Initial communication .. .")
            End Select
        End If

        ' Counts the ticked devices. When the count is zero, no templates are read and the server
        ' is never started.
        For j As Integer = 0 To ChkBoxController.Items.Count - 1
            If ChkBoxController.Items(j).Selected Then
                ableToDown = ableToDown + 1
            End If
        Next


        If ableToDown = 0 Then
            If e IsNot Nothing Then
                ' The warning is shown at 98 for one second. It is then reset to 0 with an empty
                ' message so the bar clears.
                percentage = 98
                Select Case Session("DL").ToString
                    Case "en-US"
                        e.UpdateProgress(percentage, "No device selected to proceed ! ")
                    Case "pt-BR"
                        e.UpdateProgress(percentage, "Nenhum dispositivo selecionado para continuar !")
                    Case "es-ES"
                        e.UpdateProgress(percentage, "No hay ningún dispositivo seleccionado para continuar !")
                    Case "th-TH"
                        e.UpdateProgress(percentage, "No device selected to proceed ! ")
                End Select
                Threading.Thread.Sleep(1000)
                e.UpdateProgress(0, "")
            End If
        Else


            Dim WhereCommand As String = ""
            ' Each selected key gets its own SQL parameter rather than being pasted into the query
            ' text.
            Dim selectedParams As New List(Of SqlClient.SqlParameter)
            If selectedRecord Then
                Dim ls_Record As String = ""
                If DataGrid.Selection.Count > 0 Then
                    Dim listFieldName As List(Of Object) = DataGrid.GetSelectedFieldValues(New String() {"Table47_01"})
                    Dim strFullContacts As New StringBuilder(listFieldName(0).ToString())
                    If listFieldName.Count > 0 Then
                        For Rec As Integer = 0 To listFieldName.Count - 1
                            ' Each parameter is named after its position. For example, two
                            ' selected keys give @rec0 and @rec1, and the clause becomes " Where
                            ' Table47_01 In(@rec0,@rec1)".
                            selectedParams.Add(New SqlClient.SqlParameter("@rec" & Rec, listFieldName(Rec).ToString))
                            If Rec = 0 Then
                                ls_Record = ls_Record & "@rec" & Rec
                            Else
                                ls_Record = ls_Record & ",@rec" & Rec
                            End If
                        Next
                    End If
                End If
                ' When nothing was selected, ls_Record stays empty and WhereCommand stays blank.
                ' In that case every Table47 row is loaded, just as when selectedRecord is False.
                If Not ls_Record = "" Then
                    WhereCommand = " Where Table47_01 In(" & ls_Record & ")"
                End If
            End If

            Dim sourceSel2 As String = "select * from Table47 " & WhereCommand
            Dim source2 As New System.Data.SqlClient.SqlDataAdapter(sourceSel2, Con)
            ' With no selection, the list is empty and no parameters are added.
            source2.SelectCommand.Parameters.AddRange(selectedParams.ToArray())
            source2.Fill(MyData, "Template")
            Try

                Dim TemplateData As Byte()
                Dim JPGImageData As Byte()
                Dim bReload As Boolean
                Dim TemplateSize As Long
                Dim Total_Finger As Integer
                Dim FingerID As Integer
                Dim SampleSize As Long
                Dim JPGSampleSize As Long
                Dim ErrCode As Long
                Dim TemplateIndex As Long
                Dim JPGSize As Long
                Dim ImageSize As Long
                Dim ConMode As Long
                Dim UserID As Integer
                Dim CardFPMode As Integer

                ' Sample index 0 holds a finger's template and index 1 holds its JPG image.
                ' ImageSize and JPGSize are both fixed at 400 for Export and SetFPSampleData.
                TemplateIndex = 0
                bReload = False
                JPGSize = 400
                TemplateSize = 0
                ErrCode = 0
                ImageSize = 400

                ' These objects are kept in page fields, so they are shared with the rest of the
                ' class. Every later step, including ServerStop, goes through them.
                objUCSAPICOM = New UCSAPICOMLib.UCSAPI
                objTerminalUserData = objUCSAPICOM.TerminalUserData
                objServerUserData = objUCSAPICOM.ServerUserData
                objUCBioBSP = New UCBioBSPCOMLib.UCBioBSP
                objDevice = objUCBioBSP.Device
                objExtraction = objUCBioBSP.Extraction
                objMatching = objUCBioBSP.Matching
                objFPData = objUCBioBSP.FPData
                objFPImage = objUCBioBSP.FPImage


                'Start BioStar server
                objUCSAPICOM.ServerStart(BS_MAX_TEMPLATE_PER_USER, 9870)
                ' bActive records whether ServerStart reported error code 0. A failed start lets
                ' the wait loop below end at once.
                If objUCSAPICOM.ErrorCode = 0 Then
                    bActive = 1 ' BioStar Server start successfully
                Else
                    bActive = 0 ' BioStar Server start fail
                End If

                'check either server is runing and device connected to server

                For tryCount As Integer = 1 To 30
                    If e IsNot Nothing Then
                        percentage = percentage + 5
                        If percentage >= 100 Then
                            percentage = 1
                            e.UpdateProgress(percentage)
                        End If
                        Select Case Session("DL").ToString
                            Case "en-US"
                                e.UpdateProgress(percentage, "Initial communication .. ." & tryCount)
                            Case "pt-BR"
                                e.UpdateProgress(percentage, "Comunicação inicial ..." & tryCount)
                            Case "es-ES"
                                e.UpdateProgress(percentage, "Comunicación inicial ...." & tryCount)
                            Case "th-TH"
                                e.UpdateProgress(percentage, "Initial communication .. ." & tryCount)
                        End Select
                    End If
                    ' Waits up to 30 seconds, one second per try, for bConnected to become true.
                    ' It stops early if the server failed to start. bConnected is only read here,
                    ' so if it never turns true, no users are sent.
                    Threading.Thread.Sleep(1000)

                    If bConnected = True OrElse bActive = 0 Then
                        Exit For
                    End If
                Next

                For i As Integer = 0 To ChkBoxController.Items.Count - 1
                    ' On cancellation, the bar is cleared and the server is stopped. Errors from
                    ' the stop are swallowed so the loop can still exit.
                    If e IsNot Nothing AndAlso e.IsStopped Then
                        e.UpdateProgress(0, "")
                        Try
                            objUCSAPICOM.ServerStop()
                            objUCSAPICOM = Nothing
                        Catch ex As Exception

                        End Try
                        Exit For
                    End If

                    If ChkBoxController.Items(i).Selected Then
                        Dim adminSel As String = ChkBoxController.Items(i).Value.ToString
                        ' Each item value is comma-separated. Field 0 is the device ID shown in
                        ' messages, field 1 is kept as IP, and field 3 becomes ConMode through
                        ' Val. A value with fewer than four fields throws here and ends in the
                        ' outer Catch.
                        Dim DevInfos() As String = adminSel.Split(",")
                        Dim ID As String = DevInfos(0)
                        Dim IP As String = DevInfos(1)
                        ConMode = Val(DevInfos(3))

                        If e IsNot Nothing Then
                            percentage = percentage + 5
                            If percentage >= 100 Then
                                percentage = 1
                            End If
                            Select Case Session("DL").ToString
                                Case "en-US"
                                    e.UpdateProgress(percentage, "Communicate with device : <" & ID & ">")
                                Case "pt-BR"
                                    e.UpdateProgress(percentage, "Comunique-se com o dispositivo: <" & ID & ">")
                                Case "es-ES"
                                    e.UpdateProgress(percentage, "Comunicarse con el dispositivo: <" & ID & ">")
                                Case "th-TH"
                                    e.UpdateProgress(percentage, "Communicate with device : <" & ID & ">")

                            End Select
                        End If

                        ' When no connection was made, the device still gets its progress message
                        ' but no users are sent to it.
                        If bConnected = True Then
                            For j As Integer = 0 To MyData.Tables("Template").Rows.Count - 1
                                ' This Exit For leaves only the row loop. The outer device loop
                                ' sees e.IsStopped again on its next pass.
                                If e IsNot Nothing AndAlso e.IsStopped Then
                                    e.UpdateProgress(0, "")
                                    Try
                                        objUCSAPICOM.ServerStop()
                                        objUCSAPICOM = Nothing
                                    Catch ex As Exception

                                    End Try
                                    Exit For
                                End If


                                ' Table47_01 is the card number and also the key used by the grid
                                ' selection.
                                Dim cardNo As String = MyData.Tables("Template").Rows(j)("Table47_01").ToString '' CARD ID
                                Dim name As String = MyData.Tables("Template").Rows(j)("Table47_02").ToString
                                Dim password As String = MyData.Tables("Template").Rows(j)("Table47_03").ToString
                                Dim FPData As String = MyData.Tables("Template").Rows(j)("Table47_05").ToString
                                Dim CardMode As String = MyData.Tables("Template").Rows(j)("Table47_06").ToString

                                password = Val(cardNo)

                                ' UserID is an Int32. Card numbers up to 2147483647 convert
                                ' directly. Larger ones take the low four bytes of the number.
                                If Val(cardNo) > 2147483647 Then
                                    ' Numbers above the Int32 range wrap into a negative UserID.
                                    ' For example, 3000000000 becomes -1294967296, and 4294967295
                                    ' becomes -1.
                                    UserID = BitConverter.ToInt32(System.BitConverter.GetBytes(CLng(Val(cardNo))), 0)
                                Else
                                    UserID = Val(cardNo)
                                End If

                                ' Hex of a card such as 255 gives "FF". Val returns a Double,
                                ' which Hex rounds to a whole number.
                                Dim cardHex As String = Hex(Val(cardNo))

                                ' The setting is compared in upper case, so "no" also matches.
                                ' When it is NO, the hex is padded to six digits, so "FF" becomes
                                ' "0000FF". Values of six or more digits are left as they are.
                                If UCase(ConfigurationManager.AppSettings("EnableVirdi34bit")) = "NO" Then
                                    Select Case cardHex.Length
                                        Case 1
                                            cardHex = "00000" + cardHex
                                        Case 2
                                            cardHex = "0000" + cardHex
                                        Case 3
                                            cardHex = "000" + cardHex
                                        Case 4
                                            cardHex = "00" + cardHex
                                        Case 5
                                            cardHex = "0" + cardHex
                                    End Select
                                End If

                                'for 34 bit virdi
                                If UCase(ConfigurationManager.AppSettings("EnableVirdi34bit")) = "YES" Then
                                    ' In the 34-bit mode, the terminal user ID comes from
                                    ' GetCardFPUserID instead of the Int32 conversion above.
                                    objServerUserData.UserID = GetCardFPUserID(cardNo)
                                Else
                                    objServerUserData.UserID = UserID
                                End If
                                Dim i2int64 As Int64
                                If UCase(ConfigurationManager.AppSettings("EnableVirdi34bit")) = "YES" Then
                                    ' The card is padded to eight hex digits for UniqueID. For
                                    ' example, 12345 gives "3039", which becomes "00003039". When
                                    ' the setting is not YES, UniqueID is sent empty.
                                    i2int64 = Val(cardNo)
                                    Dim uniqueIDHex As String = Hex(i2int64)
                                    Select Case uniqueIDHex.Length
                                        Case 1
                                            uniqueIDHex = "0000000" & uniqueIDHex
                                        Case 2
                                            uniqueIDHex = "000000" & uniqueIDHex
                                        Case 3
                                            uniqueIDHex = "00000" & uniqueIDHex
                                        Case 4
                                            uniqueIDHex = "0000" & uniqueIDHex
                                        Case 5
                                            uniqueIDHex = "000" & uniqueIDHex
                                        Case 6
                                            uniqueIDHex = "00" & uniqueIDHex
                                        Case 7
                                            uniqueIDHex = "0" & uniqueIDHex
                                    End Select

                                    objServerUserData.UniqueID = uniqueIDHex
                                Else
                                    objServerUserData.UniqueID = ""
                                End If

                                objServerUserData.UserName = name
                                ' Every user is sent as a non-administrator with identification
                                ' on, an empty access group, security level 5, and the
                                ' similar-finger check off.
                                objServerUserData.IsAdmin = 0
                                objServerUserData.IsIdentify = 1
                                objServerUserData.AccessGroup = ""

                                If e IsNot Nothing Then
                                    percentage = percentage + 2
                                    If percentage >= 100 Then
                                        percentage = 1
                                        e.UpdateProgress(percentage)
                                    End If
                                    Select Case Session("DL").ToString
                                        Case "en-US"
                                            e.UpdateProgress(percentage, "Download Fingerprint : <" & cardNo & "> ")
                                        Case "pt-BR"
                                            e.UpdateProgress(percentage, "Baixar impressão digital : <" & cardNo & "> ")
                                        Case "es-ES"
                                            e.UpdateProgress(percentage, "Descarga huella digital : <" & cardNo & "> ")
                                        Case "th-TH"
                                            e.UpdateProgress(percentage, "Download Fingerprint  : <" & cardNo & "> ")
                                    End Select
                                End If


                                ' The mode read for the card picks the six SetAuthType flags.
                                ' Modes 0 to 8 all also set the card data and the PIN from
                                ' GetCardPin. Any other mode sets none of these three for the row.
                                CardFPMode = GetCardFPMode(cardNo)
                                Select Case CardFPMode
                                    Case 0
                                        objServerUserData.SetAuthType(0, 1, 0, 0, 0, 0)
                                        objServerUserData.SetCardData(-1, cardHex)    '-1 card setting is alway -1  , cardHex   card data is sequencial of same user id
                                        objServerUserData.Password = GetCardPin(cardNo)
                                    Case 1
                                        objServerUserData.SetAuthType(1, 1, 0, 1, 0, 0)
                                        objServerUserData.SetCardData(-1, cardHex)    '-1 card setting is alway -1  , cardHex   card data is sequencial of same user id
                                        objServerUserData.Password = GetCardPin(cardNo)
                                    Case 2
                                        objServerUserData.SetAuthType(1, 1, 0, 0, 1, 0)
                                        objServerUserData.SetCardData(-1, cardHex)    '-1 card setting is alway -1  , cardHex   card data is sequencial of same user id
                                        objServerUserData.Password = GetCardPin(cardNo)
                                    Case 3
                                        objServerUserData.SetAuthType(1, 1, 0, 1, 1, 0)
                                        objServerUserData.SetCardData(-1, cardHex)    '-1 card setting is alway -1  , cardHex   card data is sequencial of same user id
                                        objServerUserData.Password = GetCardPin(cardNo)
                                    Case 4
                                        objServerUserData.SetAuthType(0, 1, 0, 1, 1, 0)
                                        objServerUserData.SetCardData(-1, cardHex)    '-1 card setting is alway -1  , cardHex   card data is sequencial of same user id
                                        objServerUserData.Password = GetCardPin(cardNo)
                                    Case 5
                                        objServerUserData.SetAuthType(0, 1, 0, 1, 0, 0)
                                        objServerUserData.SetCardData(-1, cardHex)    '-1 card setting is alway -1  , cardHex   card data is sequencial of same user id
                                        objServerUserData.Password = GetCardPin(cardNo)
                                    Case 6
                                        objServerUserData.SetAuthType(0, 0, 0, 1, 1, 0)
                                        objServerUserData.SetCardData(-1, cardHex)    '-1 card setting is alway -1  , cardHex   card data is sequencial of same user id
                                        objServerUserData.Password = GetCardPin(cardNo)
                                    Case 7
                                        objServerUserData.SetAuthType(0, 0, 0, 0, 1, 0)
                                        objServerUserData.SetCardData(-1, cardHex)    '-1 card setting is alway -1  , cardHex   card data is sequencial of same user id
                                        objServerUserData.Password = GetCardPin(cardNo)
                                    Case 8
                                        objServerUserData.SetAuthType(0, 0, 0, 1, 0, 0)
                                        objServerUserData.SetCardData(-1, cardHex)    '-1 card setting is alway -1  , cardHex   card data is sequencial of same user id
                                        objServerUserData.Password = GetCardPin(cardNo)
                                End Select

                                objServerUserData.SecurityLevel = 5
                                objServerUserData.IsCheckSimilarFinger = 0

                                ' The stored fingerprint string from Table47_05 is loaded into
                                ' objFPData. Only when UCBioBSP reports error code 0 are the
                                ' samples copied and the user added; otherwise the row is skipped
                                ' silently.
                                objFPData.Export(FPData, ImageSize)

                                If objUCBioBSP.ErrorCode = 0 Then
                                    Total_Finger = objFPData.TotalFingerCount
                                    For i2 As Integer = 0 To Total_Finger - 1
                                        FingerID = objFPData.FingerID(i2)
                                        SampleSize = objFPData.FPSampleDataLength(FingerID, TemplateIndex)
                                        TemplateData = objFPData.FPSampleData(FingerID, TemplateIndex)
                                        JPGSampleSize = objFPData.FPSampleDataLength(FingerID, TemplateIndex + 1)
                                        JPGImageData = objFPData.FPSampleData(FingerID, TemplateIndex + 1)

                                        ' Only the first finger passes bReload as True. Later
                                        ' fingers pass False, so one call per finger builds up the
                                        ' user's sample set.
                                        If i2 = 0 Then
                                            bReload = True
                                        Else
                                            bReload = False
                                        End If
                                        objServerUserData.SetFPSampleData(bReload, ImageSize, JPGSize, TemplateData, JPGImageData)
                                    Next
                                    ' The user record is added to the terminal using the ConMode
                                    ' read from the device entry.
                                    objServerUserData.AddUserToTerminal(1, ConMode, -1)

                                    ' Waits up to three seconds, checking once a second, for
                                    ' bEventAddUser before moving on to the next row. The wait is
                                    ' cut short as soon as the flag is true.
                                    For i1 As Integer = 1 To 3
                                        Threading.Thread.Sleep(1000)
                                        If bEventAddUser = True Then
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    End If
                Next
                ' The database work finished when the adapters filled, so the connection can close
                ' before the server is shut down.
                Con.Close()

                ' On cancellation objUCSAPICOM is already Nothing, so the check skips a second
                ' ServerStop.
                If objUCSAPICOM IsNot Nothing Then
                    objUCSAPICOM.ServerStop()
                End If
                objUCSAPICOM = Nothing

                If e IsNot Nothing Then
                    e.UpdateProgress(0, "")
                End If

            Catch ex As Exception
                ' Any exception from the download shows its message at 98 for one second, then
                ' clears the bar. The server is stopped if the object still exists.
                If e IsNot Nothing Then
                    e.UpdateProgress(98, ex.Message)
                    Threading.Thread.Sleep(1000)
                    e.UpdateProgress(0, "")
                End If
                If objUCSAPICOM IsNot Nothing Then
                    objUCSAPICOM.ServerStop()
                End If
                objUCSAPICOM = Nothing
            End Try
        End If
        ' This close also covers the no-device path, which returns without reaching the Try block.
        Con.Close()

    End Sub
End Class
