' The page lets an operator pick a card holder from a grid and a device from a list, then scan one
' fingerprint on that device, enroll it there under the card number, and store the template
' against the card in Table47. On first load LoadDevice fills the device combo, whose item values
' pack connection parameters as comma-separated text, and BindGrid queries card holders and caches
' the DataSet in session so postbacks rebind the same rows. btnSave_Click reads the focused grid
' row, opens the SDK's UDP and a socket to the chosen device, scans, builds a user header,
' enrolls, then inserts or updates the database row, using GetNextFingerprintID for new rows.
' Failures are reported through ShowMessage as a browser alert.
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports VerintSample
Imports DevExpress.Web
Imports DevExpress.Web.ASPxRoundPanel

Partial Public Class FingerPrintRegisterS
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Culture comes from the session value "DL", falling back to en-US when it is missing or
    ''' empty; page and thread cultures are both set before the base call so formatting and
    ''' resources follow it.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim DL As String
        If Session("DL") <> "" Then
            DL = Session("DL").ToString
        Else
            DL = "en-US"
        End If
        UICulture = DL
        Culture = DL
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(DL)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(DL)
        MyBase.InitializeCulture()
    End Sub
    Public Const MAX_DEVICE As Integer = 128
    ''' <summary>
    ''' Socket handle written by BS_OpenSocket in btnSave_Click and closed at the end of that
    ''' handler; -1 until a socket is opened.
    ''' </summary>
    Dim m_Handle As Integer = -1
    Dim m_TemplateData() As Byte = Nothing
    Dim m_DeviceID As UInteger = 0
    Dim m_DeviceType As Integer = -1
    Dim m_NumOfUser As Integer = 0
    Dim m_NumOfTemplate As Integer = 0
    ''' <summary>
    ''' Size in bytes of one fingerprint template; the scan and enroll buffers in btnSave_Click are
    ''' sized as multiples of it.
    ''' </summary>
    Public Const TEMPLATE_SIZE As Integer = 384
    Public Const BS_MAX_TEMPLATE_PER_USER As Integer = 10
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Popup.ShowOnPageLoad = False
        If Not (Page.IsPostBack) Then

            ' Only Portuguese overrides the markup text; en-US and any other value keep the
            ' defaults.
            Select Case Convert.ToString(Session("DL"))
                Case "en-US"

                Case "pt-BR"
                    ASPxLabel6.Text = "Por favor, aguarde enquanto o sistema se comunicar com os dispositivos. N鉶 feche a janela at?que voc?termine registrar a impress鉶 digital."
                    btnSave.Text = "Comece agora"
                    ASPxLabel10.Text = "Selecione nr do cartao para atribuir a digital e clique OK."
                    btnOkCancel.Text = "Cancelar"
            End Select

            LoadDevice()
            BindGrid()
        Else
            ' On postback the grid is rebound from the session copy so that FocusedRowIndex points
            ' at the same rows as the first load; only a missing copy is queried again.
            Try
                If Session("tmpCardUser") Is Nothing Then
                    BindGrid()
                Else
                    DataGrid.DataSource = Session("tmpCardUser")
                    DataGrid.DataBind()
                End If
            Catch ex As Exception
                ShowMessage(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Each Table43 row becomes an item whose text is column 01 with column 02 in brackets, and
    ''' whose value is columns 02, 03, 04 and 06 joined by commas, e.g. "A,B,C,D"; btnSave_Click
    ''' splits that value and reads parts 0 to 2 as IP address, port and key.
    ''' </summary>
    Sub LoadDevice()
        Dim cn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cboDevice.Items.Clear()
        Try
            cn.Open()
            Dim mycommand As New SqlCommand("Select * from Table43", cn)
            Dim ds As SqlDataReader = mycommand.ExecuteReader
            Dim strText, strValue As String
            Do While ds.Read = True
                strText = ds("Table43_01").ToString & " (" & ds("Table43_02").ToString & ")"
                strValue = ds("Table43_02").ToString & "," & ds("Table43_03").ToString & "," & ds("Table43_04").ToString & "," & ds("Table43_06").ToString
                cboDevice.Items.Add(strText, strValue)
            Loop

            ds.Close()
            ' Preselecting the first device gives cboDevice a value for btnSave_Click; an empty
            ' table leaves it Nothing, which that handler checks before connecting.
            If cboDevice.Items.Count > 0 Then
                cboDevice.SelectedIndex = 0
            End If
        Catch ex As Exception
            ShowMessage("Cannot load the device list.")
        Finally
            cn.Close()
        End Try

    End Sub


    ''' <summary>
    ''' The left join keeps cards with no matching department, leaving DepartmentDescription empty;
    ''' the DataSet is stored under "tmpCardUser" so Page_Load can rebind it on postback.
    ''' </summary>
    Sub BindGrid()
        Dim cn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim strSQL As String = _
            "select CardNo, AccessLevel, Name, Region, CardDB_09, CardDB_10,Status,DepartmentDescription" + _
            " from CardDB Left join Departmenttbl on CardDB.DepartmentID_ = Departmenttbl.DepartmenID " & _
            " Order By CardNo"

        Dim sqlAdpt As New SqlDataAdapter(strSQL, cn)

        Dim dst As DataSet = New DataSet
        sqlAdpt.Fill(dst, "aData")
        Session("tmpCardUser") = dst
        DataGrid.DataSource = dst
        DataGrid.DataBind()
        cn.Close()

    End Sub

    ''' <summary>
    ''' Returns the highest Table47_03 plus one; on an empty table MAX yields NULL, ToString gives
    ''' "" and Val gives 0, so the result is 1, while a maximum of 41 gives 42.
    ''' </summary>
    Protected Function GetNextFingerprintID() As Integer
        Dim Result As Integer = 1


        Dim cn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()

        Dim cmd As SqlCommand = New SqlCommand("Select Max(Table47_03) from Table47", cn)
        Dim dr As SqlDataReader = cmd.ExecuteReader()

        If dr.Read = True Then
            Result = Val(dr.Item(0).ToString) + 1
        Else
            Result += 1
        End If

        dr.Close()


        cn.Close()

        Return Result
    End Function

    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' These reads rely on FocusedRowIndex pointing into the same rows bound at first load,
        ' which Page_Load ensures by rebinding from the session copy.
        txtName.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"Name"}).ToString
        txtCardNo.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"CardNo"}).ToString
        txtDepartment.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"DepartmentDescription"}).ToString
        txtIC.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, New String() {"Region"}).ToString
        ' The DD value changes every second, so the image URL differs between clicks and the
        ' browser requests the picture again.
        ASPxImage1.ImageUrl = "Card/GetImage.aspx?CardNo=" & txtCardNo.Text & "&DD=" & Format(Now, "HH:mm:ss").ToString

        ' SDK initialisation and the internal UDP handle must both succeed first; on failure the
        ' handler returns without any message.
        Dim result As Integer = BSSDK.BS_InitSDK()
        If result <> BSSDK.BS_SUCCESS Then
            Exit Sub
        End If
        Dim udpHandle As Integer
        result = BSSDK.BS_OpenInternalUDP(udpHandle)
        If result <> BSSDK.BS_SUCCESS Then
            Exit Sub
        End If

        Dim Checksum As UInt16 = 0

        Dim isSDKOpen As Boolean = False
        Dim nDeviceID As Integer = 0
        Dim nDeviceType As Integer
        Dim strParameters() As String
        Dim strIPAddress As String
        Dim strPort As String
        Dim strKey As String
        ' With no device selected the UDP handle opened above is closed before returning.
        If cboDevice.Value Is Nothing Then
            BSSDK.BS_CloseInternalUDP(udpHandle)
            Exit Sub
        End If
        strParameters = cboDevice.Value.ToString.Split(",")
        strIPAddress = strParameters(0)
        strPort = strParameters(1)
        strKey = strParameters(2)

        Try
            ' Val turns the port text into a number; on success the device ID and type read from
            ' the handle are written back to it. An exception closes the socket and leaves
            ' isSDKOpen False, so no scan is attempted.
            result = BSSDK.BS_OpenSocket(strIPAddress, Val(strPort), m_Handle)
            If result = BSSDK.BS_SUCCESS Then
                isSDKOpen = True
                BSSDK.BS_GetDeviceID(m_Handle, nDeviceID, nDeviceType)
                BSSDK.BS_SetDeviceID(m_Handle, nDeviceID, nDeviceType)
            End If

        Catch ex As Exception
            BSSDK.BS_CloseSocket(m_Handle)

        End Try

        Try
            Dim numOfTemplate As Integer = 0
            Dim message As String = ""
            Dim strTemplate As String
            If isSDKOpen = True Then
                ' templateData holds up to 10 templates (3840 bytes) and m_TemplateData 4 (1536
                ' bytes); the one scanned template is copied into the first two slots, bytes 0 to
                ' 383 and 384 to 767, and the rest stay zero.
                Dim templateData(BS_MAX_TEMPLATE_PER_USER * TEMPLATE_SIZE - 1) As Byte
                m_TemplateData = New Byte((4 * TEMPLATE_SIZE) - 1) {}
                numOfTemplate += 1
                result = BSSDK.BS_ScanTemplate(m_Handle, templateData)
                If (result <> BSSDK.BS_SUCCESS) Then
                    message += "Cannot scan the finger ! "
                Else
                    System.Buffer.BlockCopy(templateData, 0, m_TemplateData, 0, TEMPLATE_SIZE)
                    System.Buffer.BlockCopy(templateData, 0, m_TemplateData, TEMPLATE_SIZE, TEMPLATE_SIZE)
                    Dim i As Integer

                    ' Sums the first 384 bytes modulo 65536; bytes totalling 70000 give a checksum
                    ' of 4464.
                    For i = 0 To TEMPLATE_SIZE - 1
                        Checksum = CType(((CInt(Checksum) + m_TemplateData(i)) And &HFFFF), UInt16)
                    Next

                    Dim userInfo As New BSSDK.BEUserHdr
                    ' The header arrays are created at fixed lengths (2 checksums, 2 duress flags,
                    ' 17 password bytes) before marshaling; the first 4 password bytes come from
                    ' "1234" and the rest stay zero.
                    userInfo.fingerChecksum = New UInt16((2) - 1) {}
                    userInfo.isDuress = New Byte((2) - 1) {}
                    userInfo.numOfFinger = CUShort(numOfTemplate)
                    userInfo.fingerChecksum(0) = Checksum
                    userInfo.password = New Byte((17) - 1) {}
                    Dim bytePass() As Byte = System.Text.Encoding.Default.GetBytes("1234")
                    System.Buffer.BlockCopy(bytePass, 0, userInfo.password, 0, 4)

                    ' Both userID and cardID come from the card number through Val, which reads
                    ' leading digits and yields 0 for non-numeric text.
                    userInfo.userID = Val(txtCardNo.Text)
                    userInfo.adminLevel = 0
                    userInfo.securityLevel = 0
                    userInfo.cardFlag = 1
                    userInfo.startTime = 946684800
                    userInfo.expiryTime = 1924988400
                    userInfo.isDuress(0) = 0
                    userInfo.isDuress(1) = 0
                    userInfo.opMode = 0
                    userInfo.cardID = Val(txtCardNo.Text) 'CardNo
                    userInfo.cardCustomID = 0
                    userInfo.cardVersion = 19 '0x13
                    userInfo.disabled = 0
                    userInfo.dualMode = 0
                    userInfo.accessGroupMask = 4294967294  '0xFFFFFFFE
                    strTemplate = ""
                    ' The whole 1536-byte buffer is encoded, giving a 2048-character Base64 string
                    ' that is saved as the template.
                    strTemplate = Convert.ToBase64String(m_TemplateData)

                    ' Unmanaged memory sized to the header holds the marshaled structure for the
                    ' enroll call and is released straight after it.
                    Dim ptrNew As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(BSSDK.BEUserHdr)))

                    Marshal.StructureToPtr(userInfo, ptrNew, True)
                    result = BSSDK.BS_EnrollUserBEPlus(m_Handle, ptrNew, m_TemplateData)

                    Marshal.FreeHGlobal(ptrNew)
                    ' An enroll failure only adds to the message; the database write below still
                    ' runs.
                    If result <> BSSDK.BS_SUCCESS Then
                        message = message + "Cannot enroll the user"

                    End If


                    Dim cn As SqlConnection = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                    Try
                    cn.Open()
                    Dim FID As Integer = 1
                    Const FRID As Integer = 1
                    Dim IsAppend As Boolean = True
                    Dim dr As SqlDataReader


                    ' An existing row for the card means only its template is updated; otherwise a
                    ' new row is inserted with a fresh FID from GetNextFingerprintID and FRID 1.
                    Dim cmd As SqlCommand = New SqlCommand("Select Table47_01,Table47_02,Table47_03 from Table47 WHERE Table47_01=@CardNo", cn)
                    cmd.Parameters.AddWithValue("@CardNo", txtCardNo.Text)
                    dr = cmd.ExecuteReader()

                    If dr.Read = True Then
                        FID = dr.Item("Table47_03").ToString

                        IsAppend = True
                    Else
                        IsAppend = False

                    End If

                    dr.Close()

                    Dim strSQL As String
                    If IsAppend = False Then
                        FID = GetNextFingerprintID()

                        strSQL = "INSERT INTO Table47(Table47_01,Table47_02,Table47_03,Table47_04,Table47_05)"
                        strSQL = strSQL & "VALUES (@CardNo,"
                        strSQL = strSQL & "@Name,"
                        strSQL = strSQL & "@FID,"
                        strSQL = strSQL & "@FRID,"
                        strSQL = strSQL & "@Template)"
                    Else
                        strSQL = "UPDATE Table47 set "
                        strSQL = strSQL & "Table47_05 = @Template"
                        strSQL = strSQL & " Where Table47_01=@CardNo"
                    End If


                    Dim myCommand As SqlCommand

                    myCommand = New SqlCommand(strSQL, cn)
                    myCommand.Parameters.AddWithValue("@CardNo", txtCardNo.Text)
                    myCommand.Parameters.AddWithValue("@Name", txtName.Text)
                    ' All five parameters are added for both statements; the UPDATE references
                    ' only @Template and @CardNo.
                    myCommand.Parameters.AddWithValue("@FID", CStr(FID))
                    myCommand.Parameters.AddWithValue("@FRID", CStr(FRID))
                    myCommand.Parameters.AddWithValue("@Template", strTemplate)
                    myCommand.ExecuteNonQuery()

                    Finally
                        ' The connection closes even when a query throws; the exception then
                        ' reaches the outer Catch, which closes the socket and shows a generic
                        ' message.
                        cn.Close()
                    End Try
                End If
            End If

            ' Scan and enroll messages are collected and shown once, after which the socket is
            ' closed; the Catch below closes it on failure instead.
            If message <> "" Then
                ShowMessage(message)
            End If
            BSSDK.BS_CloseSocket(m_Handle)
        Catch ex As Exception
            BSSDK.BS_CloseSocket(m_Handle)
            ShowMessage("Fingerprint registration failed.")
        End Try
        ' The UDP handle is closed after both the success and failure paths.
        BSSDK.BS_CloseInternalUDP(udpHandle)

        ASPxPopupControl1.ShowOnPageLoad = False

    End Sub

    Private Sub ShowMessage(ByVal text As String)
        ' JavaScriptStringEncode with True quotes and escapes the text as one script string
        ' literal; the fixed key "FPMessage" means only the first alert registered in a response
        ' is emitted.
        ClientScript.RegisterStartupScript(Me.GetType(), "FPMessage", "alert(" & System.Web.HttpUtility.JavaScriptStringEncode(text, True) & ");", True)
    End Sub
End Class
