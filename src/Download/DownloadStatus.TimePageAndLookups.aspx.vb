' Pushes time-set definitions and the server's current date and time to each door controller
' listed in the session's DController table through a FalcoCommandClient, and supplies
' single-value database lookups by controller tag. Both download routines first probe a controller
' with FalcoGetDateTime and send data only when that returns zero. They add one Log/Status row per
' outcome to a DataTable that ends up in Session("DResult"). Before each controller is contacted,
' its name and address go into the shared progress field, and the progress callback panel copies
' that field into its label. Page_Load sets the popup header from the action code in
' Session("DA").
Imports System.IO.Ports
Imports System.io
Imports TorteRix
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Data
Imports System.Web.Configuration

Partial Public Class DownloadStatus
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Sends every stored time set, except numbers 00 and 01, to each controller in
    ''' Session("DController"). Each time set gets its own success or failure row, and an
    ''' unreachable controller gets a single failure row.
    ''' </summary>
    Protected Sub DownloadTimeSet()
        Dim FMesg As String
        Dim DResult As New DataTable("DResult")
        Dim DRow As DataRow
        Dim FData As DataTable

        ' Log holds the localized message and Status holds the localized outcome text, so each row
        ' reads as message plus result.
        DResult.Columns.Add("Log", GetType(String))
        DResult.Columns.Add("Status", GetType(String))

        Dim FC As New TorteRix.FalcoCommandClient
        Try
        Dim FRet As Integer = 0
        Dim IsSuccess As Boolean = False

        Dim FIP As String
        Dim FTagName As String

        FMesg = ""

        ' Each controller row must supply IP, TagName and DOORID, because all three are read by
        ' name inside the loop.
        FData = CType((Session("DController")), DataTable)

        For i As Integer = 0 To FData.Rows.Count - 1
            FIP = FData.Rows(i).Item("IP")
            FTagName = FData.Rows(i).Item("TagName")

            Try
                ' A failure to build the progress text, such as a missing resource key, is ignored
                ' so that the download itself continues.
                progress = Me.GetLocalResourceObject("String90").ToString + " : " + FTagName + "(" + FIP + ")"
            Catch ex As Exception

            End Try

            ' Reading the clock serves only as a reachability probe, and its returned value is
            ' discarded. Val turns a non-numeric DOORID into 0.
            FRet = FC.FalcoGetDateTime(FIP, 2003, Val(FData.Rows(i).Item("DOORID")), Nothing, FMesg)
            If FRet <> 0 Then
                IsSuccess = False
            Else
                IsSuccess = True
            End If

            If IsSuccess = True Then
                ' The TimeSet table is queried again for every reachable controller, each time on
                ' a new connection that the Using block disposes.
                Using con1 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                con1.Open()

                Dim TS As TorteRix.TimesetStruct = New TorteRix.TimesetStruct
                ' The properties are set through late binding on an Object reference. One instance
                ' is reused for every row, and each row overwrites all twelve time fields before
                ' it is sent.
                Dim IFalcoTimeset As Object = TS
                Dim sqlcommand As New SqlCommand("select * from TimeSet Where TSNo<>'00' AND TSNo<>'01'", con1)
                Dim dr As SqlDataReader = sqlcommand.ExecuteReader

                While dr.Read()
                    With IFalcoTimeset
                        .TimesetNo = Val(dr.Item("TSNo").ToString)
                        ' Times are parsed by position. For example, "08:30" gives Val("08") = 8
                        ' for the hour and Val("30") = 30 for the minute, and the character at
                        ' index 2 is skipped. A value shorter than five characters makes Substring
                        ' throw.
                        .StartTimeHour1 = Val(dr.Item("Start01").ToString.Substring(0, 2))
                        .StartTimeMin1 = Val(dr.Item("Start01").ToString.Substring(3, 2))
                        .StartTimeHour2 = Val(dr.Item("Start02").ToString.Substring(0, 2))
                        .StartTimeMin2 = Val(dr.Item("Start02").ToString.Substring(3, 2))
                        .StartTimeHour3 = Val(dr.Item("Start03").ToString.Substring(0, 2))
                        .StartTimeMin3 = Val(dr.Item("Start03").ToString.Substring(3, 2))

                        .EndTimeHour1 = Val(dr.Item("End01").ToString.Substring(0, 2))
                        .EndTimeMin1 = Val(dr.Item("End01").ToString.Substring(3, 2))
                        .EndTimeHour2 = Val(dr.Item("End02").ToString.Substring(0, 2))
                        .EndTimeMin2 = Val(dr.Item("End02").ToString.Substring(3, 2))
                        .EndTimeHour3 = Val(dr.Item("End03").ToString.Substring(0, 2))
                        .EndTimeMin3 = Val(dr.Item("End03").ToString.Substring(3, 2))
                    End With

                    With FC
                        ' A nonzero return marks that one time set as failed. The loop still moves
                        ' on to the next time set for the same controller.
                        If .FalcoQuickSetTimeset(FIP, 2003, Val(FData.Rows(i).Item("DOORID")), IFalcoTimeset, FMesg) <> 0 Then
                            DRow = DResult.NewRow
                            ' Replace swaps every "1" character in the resource text for the
                            ' time-set number. For example, "Time set 1 failed on " with TSNo "05"
                            ' becomes "Time set 05 failed on ".
                            DRow.Item("Log") = Me.GetLocalResourceObject("String62").ToString.Replace("1", dr.Item("TSNo").ToString) + FTagName
                            DRow.Item("Status") = Me.GetLocalResourceObject("String6").ToString
                            DResult.Rows.Add(DRow)
                        Else
                            DRow = DResult.NewRow
                            DRow.Item("Log") = Me.GetLocalResourceObject("String63").ToString.Replace("1", dr.Item("TSNo").ToString) + FTagName
                            DRow.Item("Status") = Me.GetLocalResourceObject("String8").ToString
                            DResult.Rows.Add(DRow)

                            Dim MAudit As Utility = New Utility
                            ' Audit entries are written only for successful sends and reuse the
                            ' row's Log text as the description.
                            MAudit.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Time Set", "Download Utility", DRow.Item("Log").ToString)
                            MAudit = Nothing

                        End If
                    End With
                End While
                dr.Close()
                con1.Close()
                End Using
            Else
                ' When the probe fails, no time sets are read for this controller, and the row is
                ' stamped with the server time.
                DRow = DResult.NewRow
                DRow.Item("Log") = Me.GetLocalResourceObject("String9").ToString + FTagName + " <<" + DateTime.Now.ToString + ">>"
                DRow.Item("Status") = Me.GetLocalResourceObject("String6").ToString
                DResult.Rows.Add(DRow)
            End If
        Next

        Finally
        ' The client is released only after all controllers are processed. An exception inside the
        ' loop still releases it but skips the session update below.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(FC)
        End Try
        Session("DResult") = DResult
    End Sub

    ''' <summary>
    ''' Sets each listed controller's clock to the web server's local date and time. It uses the
    ''' same probe-then-send pattern and result table as DownloadTimeSet, writing one row per
    ''' controller.
    ''' </summary>
    Protected Sub DownloadDateTime()
        Dim FMesg As String
        Dim DResult As New DataTable("DResult")
        Dim DRow As DataRow
        Dim FData As DataTable

        DResult.Columns.Add("Log", GetType(String))
        DResult.Columns.Add("Status", GetType(String))

        Dim FC As New TorteRix.FalcoCommandClient
        Try
        Dim FRet As Integer = 0
        Dim IsSuccess As Boolean = False

        Dim FIP As String
        Dim FTagName As String

        FMesg = ""

        FData = CType((Session("DController")), DataTable)

        For i As Integer = 0 To FData.Rows.Count - 1
            FIP = FData.Rows(i).Item("IP")
            FTagName = FData.Rows(i).Item("TagName")
            Try
                progress = Me.GetLocalResourceObject("String90").ToString + " : " + FTagName + "(" + FIP + ")"
            Catch ex As Exception

            End Try

            FRet = FC.FalcoGetDateTime(FIP, 2003, Val(FData.Rows(i).Item("DOORID")), Nothing, FMesg)
            If FRet <> 0 Then
                IsSuccess = False
            Else
                IsSuccess = True
            End If

            If IsSuccess = True Then
                Dim ControllerDownload As Integer = 0

                ' Year, month, day, hour, minute and second come from separate Now() calls on the
                ' server, so the controller takes the server's local time, not a client's.
                ControllerDownload = FC.FalcoSetDateTime(FIP, 2003, Val(FData.Rows(i).Item("DOORID")), Now().Year, Now().Month, Now().Day, Now().Hour, Now().Minute, Now().Second, FMesg)
                If ControllerDownload <> 0 Then
                    DRow = DResult.NewRow
                    ' String644 reports a failed set and String64 reports a successful one. Only
                    ' the success branch writes an audit entry.
                    DRow.Item("Log") = Me.GetLocalResourceObject("String644").ToString + FTagName + " <<" + DateTime.Now.ToString + ">>"
                    DRow.Item("Status") = Me.GetLocalResourceObject("String6").ToString
                    DResult.Rows.Add(DRow)
                Else
                    DRow = DResult.NewRow
                    DRow.Item("Log") = Me.GetLocalResourceObject("String64").ToString + FTagName + " <<" + DateTime.Now.ToString + ">>"
                    DRow.Item("Status") = Me.GetLocalResourceObject("String8").ToString
                    DResult.Rows.Add(DRow)

                    Dim MAudit As Utility = New Utility
                    MAudit.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Date Time", "Download Utility", DRow.Item("Log").ToString)
                    MAudit = Nothing
                End If
            Else
                DRow = DResult.NewRow
                DRow.Item("Log") = Me.GetLocalResourceObject("String9").ToString + FTagName + " <<" + DateTime.Now.ToString + ">>"
                DRow.Item("Status") = Me.GetLocalResourceObject("String6").ToString
                DResult.Rows.Add(DRow)
            End If
        Next

        Finally
        ' ReleaseComObject decrements the runtime wrapper's reference count so the COM client can
        ' be freed even when the loop throws.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(FC)
        End Try
        Session("DResult") = DResult
    End Sub

    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton3.Click
        ' Opens the results page, where the Session("DResult") table built by the download
        ' routines remains available.
        Response.Redirect("DownloadStatusResult.aspx")
    End Sub

    ''' <summary>
    ''' Returns the Controller_01 column of the first Controller row whose TagName matches. A
    ''' Nothing tag is queried as an empty string.
    ''' </summary>
    Public Function GetIPByTag(ByVal TagNAme As String) As String
        Dim con1 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con1.Open()

        Dim sqlcommand As New SqlCommand("Select Controller_01 from Controller WHere TagName = @TagName", con1)
        sqlcommand.Parameters.AddWithValue("@TagName", If(TagNAme, ""))
        Dim dr As SqlDataReader = sqlcommand.ExecuteReader

        If dr.Read() Then
            GetIPByTag = dr.Item("Controller_01").ToString
        Else
            ' When no controller has that tag, the loopback address is returned instead of
            ' Nothing.
            GetIPByTag = "127.0.0.1"
        End If
        dr.Close()
        con1.Close()
    End Function

    ''' <summary>
    ''' Returns the Controller_02 column of the first matching controller, passed through Val. For
    ''' example, "05" becomes 5 and then the string "5", and non-numeric text becomes "0".
    ''' </summary>
    Public Function GetDoorIDByTag(ByVal TagNAme As String) As String
        Dim con1 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con1.Open()

        Dim sqlcommand As New SqlCommand("Select Controller_02 from Controller WHere TagName = @TagName", con1)
        sqlcommand.Parameters.AddWithValue("@TagName", If(TagNAme, ""))
        Dim dr As SqlDataReader = sqlcommand.ExecuteReader

        If dr.Read() Then
            GetDoorIDByTag = Val(dr.Item("Controller_02").ToString)
        Else
            ' An unknown tag yields "0", the same value a non-numeric stored entry produces.
            GetDoorIDByTag = "0"
        End If
        dr.Close()
        con1.Close()
    End Function

    ''' <summary>
    ''' Looks up the TZNo for the pairing of a controller tag and an access number in
    ''' AccessNoTmptbl. Only the first matching row is used.
    ''' </summary>
    Public Function GetAccessLevelTZ(ByVal TagNAme As String, ByVal AL As String) As String
        Dim con1 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con1.Open()

        Dim sqlcommand As New SqlCommand("Select * from AccessNoTmptbl WHere AccessControllerTmp = @TagName AND AccessNoCardDBTmp=@AL", con1)
        sqlcommand.Parameters.AddWithValue("@TagName", If(TagNAme, ""))
        sqlcommand.Parameters.AddWithValue("@AL", If(AL, ""))
        Dim dr As SqlDataReader = sqlcommand.ExecuteReader

        If dr.Read() Then
            ' Val normalises the stored value, so "03" is returned as "3".
            GetAccessLevelTZ = Val(dr.Item("TZNo").ToString)
        Else
            GetAccessLevelTZ = "0"
        End If
        dr.Close()
        con1.Close()
    End Function

    ''' <summary>
    ''' Works like GetAccessLevelTZ but reads lift access from Table18: Table18_01 matches the tag,
    ''' Table18_02 matches the level, and Table18_03 is returned.
    ''' </summary>
    Public Function GetLiftAccessLevelTZ(ByVal TagNAme As String, ByVal AL As String) As String
        Dim con1 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con1.Open()

        Dim sqlcommand As New SqlCommand("Select * from Table18 WHere Table18_01 = @TagName AND Table18_02=@AL", con1)
        sqlcommand.Parameters.AddWithValue("@TagName", If(TagNAme, ""))
        sqlcommand.Parameters.AddWithValue("@AL", If(AL, ""))
        Dim dr As SqlDataReader = sqlcommand.ExecuteReader

        If dr.Read() Then
            GetLiftAccessLevelTZ = Val(dr.Item("Table18_03").ToString)
        Else
            GetLiftAccessLevelTZ = "0"
        End If
        dr.Close()
        con1.Close()
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Page.IsPostBack Then
            Try
                ' On first load only, a pt-BR session language switches the loading text. A
                ' missing DL entry makes ToString throw, and the empty Catch keeps the default
                ' text.
                If Session("DL").ToString = "pt-BR" Then
                    ASPxCallbackPanel1.LoadingPanelText = "Aguarde enquanto o sistema de download de dados"
                End If
            Catch ex As Exception

            End Try
        End If

        ' This runs on every request, including postbacks. The codes AIFA, AIAL, DAP, IOAO and
        ' IODO, and any unlisted code, leave the header as declared in markup.
        Select Case Session("DA")
            Case "AIFA"
            Case "AIAL"
            Case "DAP"
            Case "DDP"
                Popup.HeaderText = "Downloading... Door Parameter"
            Case "DateTime"
                Popup.HeaderText = "Downloading... Date & Time"
            Case "Holiday"
                Popup.HeaderText = "Downloading... Holiday"
            Case "TimeSet"
                Popup.HeaderText = "Downloading... Time Set"
            Case "TimeZone"
                Popup.HeaderText = "Downloading... Time Zone"
            Case "LiftAccess"
                Popup.HeaderText = "Downloading... Lift Access"
            Case "AlarmHoliday"
                Popup.HeaderText = "Downloading... Alarm Holiday"
            Case "PD"
                Popup.HeaderText = "Downloading... Pulse Door Open"
            Case "PBEN"
                Popup.HeaderText = "Downloading... Pulse Barrier Door Entry"
            Case "PBEX"
                Popup.HeaderText = "Downloading... Pulse Barrier Door Exit"
            Case "SO"
                Popup.HeaderText = "Downloading... Security On"
            Case "SOF"
                Popup.HeaderText = "Downloading... Security Off"
            Case "CAP"
                Popup.HeaderText = "Downloading... Clear Alarm Parameter"
            Case "CCD"
                Popup.HeaderText = "Downloading... Clear Card"
            Case "CVD"
                Popup.HeaderText = "Downloading... Clear Visitor Card"
            Case "CA"
                Popup.HeaderText = "Downloading... Clear Antipassback"
            Case "CLCD"
                Popup.HeaderText = "Downloading... Clear LCD"
            Case "CLA"
                Popup.HeaderText = "Downloading... Clear Lift Access"
            Case "CM"
                Popup.HeaderText = "Downloading... Clear Memory"
            Case "CIC"
                Popup.HeaderText = "Downloading... Install Card"
            Case "CDC"
                Popup.HeaderText = "Downloading... Delete Card"
            Case "CUC"
                Popup.HeaderText = "Downloading... Update Card"
            Case "CITC"
                Popup.HeaderText = "Downloading... Install Temporary Card"
            Case "CDTC"
                Popup.HeaderText = "Downloading... Delete Temporary Card"
            Case "VIC"
                Popup.HeaderText = "Downloading... Install Visitor Card"
            Case "VDC"
                Popup.HeaderText = "Downloading... Delete Visitor Card"
            Case "DHP"
                Popup.HeaderText = "Downloading... Hardware Parameter"
            Case "AOAP"
                Popup.HeaderText = "Downloading... Alarm Parameter"
            Case "AOAA"
                Popup.HeaderText = "Downloading... Arm Alarm"
            Case "AODA"
                Popup.HeaderText = "Downloading... Disarm Alarm"
            Case "AOAO"
                Popup.HeaderText = "Downloading... Activate Output"
            Case "AODO"
                Popup.HeaderText = "Downloading... Deactivate Output"
            Case "DLAC"
                Popup.HeaderText = "Downloading... Lift Access"
            Case "DLCD"
                Popup.HeaderText = "Downloading... LCD"
            Case "IOOutputTriggerGroup"
                Popup.HeaderText = "Downloading... IO Output Trigger Group"
            Case "IOOutputType"
                Popup.HeaderText = "Downloading... IO Output Type"
            Case "IOInputConfig"
                Popup.HeaderText = "Downloading... IO Input"
            Case "IOOutputConfig"
                Popup.HeaderText = "Downloading... IO Output"
            Case "IOAO"
            Case "IODO"
        End Select

        Application.Lock()
        Application.UnLock()
    End Sub

    ''' <summary>
    ''' Reads the first Table39 row into FCode1 to FCode4 and BoolFCode, each passed through Val,
    ''' and sets all five to zero when the table is empty.
    ''' </summary>
    Public Sub GetFacilityCode()
        Dim FCode As Integer
        Dim ComCode As String

        Dim con1 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        ' Errors are swallowed, so after a failed query the fields keep whatever values they held
        ' before the failure. The Finally block still closes the connection.
        Try
            con1.Open()

            Dim sqlcommand As New SqlCommand("Select Table39_01,Table39_02,Table39_03,Table39_04,Table39_34 from Table39", con1)
            Dim dr As SqlDataReader = sqlcommand.ExecuteReader
            If dr.Read() Then
                FCode1 = Val(dr.Item("Table39_01").ToString)
                FCode2 = Val(dr.Item("Table39_02").ToString)
                FCode3 = Val(dr.Item("Table39_03").ToString)
                FCode4 = Val(dr.Item("Table39_04").ToString)
                BoolFCode = Val(dr.Item("Table39_34").ToString)
            Else
                FCode1 = 0
                FCode2 = 0
                FCode3 = 0
                FCode4 = 0
                BoolFCode = 0
            End If
            dr.Close()

        Catch ex As Exception
        Finally
            con1.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each callback returns whatever text a download loop last stored in progress, which lets the
    ''' client poll the current controller name and address.
    ''' </summary>
    Protected Sub CallBackPanelProgressBar_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles CallBackPanelProgressBar.Callback
        lblProgressResult.Text = progress
    End Sub

    ''' <summary>
    ''' Returns the temporary card number as an Integer. The stored value is used when the card
    ''' exists in tblTempCard, and the converted input is used when it does not.
    ''' </summary>
    Public Function CheckAndGetTempCardNo(ByVal crdno As String) As Integer
        Dim TempCardFound As Boolean = True
        CheckAndGetTempCardNo = 0
        Dim FValue As Integer

        ' Values above Integer.MaxValue keep only their low four bytes. On a little-endian
        ' machine, 3000000000 becomes 3000000000 - 4294967296 = -1294967296.
        If Val(crdno) > Integer.MaxValue Then
            Dim FVar As Long = Val(crdno)
            Dim intAsBytes As Byte() = BitConverter.GetBytes(FVar)
            FValue = BitConverter.ToInt32(intAsBytes, 0)
        Else
            FValue = Val(crdno)
        End If

        Dim con1 As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        con1.Open()

        ' The lookup pads the number to ten digits, so "123" is searched as "0000000123". Stored
        ' card numbers must use that padded form to match.
        Dim sqlcommand As New SqlCommand("Select TempCardNo from tblTempCard WHere TempCardNo='" + Format(Val(crdno), "0000000000") + "'", con1)
        Dim dr As SqlDataReader = sqlcommand.ExecuteReader

        If dr.Read() Then
            ' The stored number goes through the same 32-bit fold as the input, so both return
            ' paths give matching values for the same card.
            If Val(dr.Item("TempCardNo").ToString) > Integer.MaxValue Then
                Dim FVar As Long = Val(dr.Item("TempCardNo").ToString)
                Dim intAsBytes As Byte() = BitConverter.GetBytes(FVar)
                FValue = BitConverter.ToInt32(intAsBytes, 0)
            Else
                FValue = Val(dr.Item("TempCardNo").ToString)
            End If

            CheckAndGetTempCardNo = FValue
            TempCardFound = True
        Else
            ' With no match, the caller gets the folded input number, so the return value by
            ' itself does not show whether the card was found.
            CheckAndGetTempCardNo = FValue
            TempCardFound = False
        End If
        dr.Close()
        con1.Close()
    End Function
End Class
