Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Net
Imports System.Threading
Imports System.Globalization
Imports VideoOS.Sdk.SystemInformation
Imports TorteRix
Imports System.Runtime.InteropServices

Partial Public Class EditController
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before the controls are built, so the language taken from Session("DL") applies to
    ''' resource lookups and to number and date formatting for the whole request. A missing or empty
    ''' session value falls back to "en-US".
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim cul As String
        If Session("DL") <> "" = True Then
            cul = Session("DL").ToString
        Else
            cul = "en-US"
        End If
        ' Both the page properties and the thread cultures are set. CreateSpecificCulture gives a
        ' culture that can format values even when "DL" names a neutral culture, while the UI
        ' culture can stay neutral for resource lookup. MyBase runs last, after the cultures are
        ' in place.
        UICulture = cul
        Culture = cul
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(cul)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(cul)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Backing field for the read-only SystemInfo property. It stays Nothing until LoadCam assigns
    ''' it, and the property returns it as is.
    ''' </summary>
    Private _systemInfo As SystemInfo
    Public ReadOnly Property SystemInfo() As VideoOS.Sdk.SystemInformation.SystemInfo
        Get
            Return _systemInfo
        End Get
    End Property

    ''' <summary>
    ''' Everything here runs only on the first request. On postbacks the controls keep their values
    ''' from view state, so the lists and the loaded record are not rebuilt and the user's edits
    ''' reach the button handlers intact.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Me.Page.IsPostBack = False Then
            ' The panel is shown only when the app setting is exactly "Yes". Any other value, or a
            ' missing key, hides it.
            If ConfigurationManager.AppSettings("RandomSearch") = "Yes" Then
                ASPxRoundPanel1.Visible = True
            Else
                ASPxRoundPanel1.Visible = False
            End If
            ' Only these four captions are overridden for pt-BR. All other text comes from local
            ' resources chosen by the culture set in InitializeCulture.
            If Session("DL") = "pt-BR" Then
                Label53.Text = "Modo Ronda de Guarda"
                chkGuardTour.Text = "Sim"
                chkActive.Text = "Ativada"
                chkFalcoLook.Text = "Modo Rack"
            End If
            ' The time-zone lists must be filled before ShowData runs, because ShowData picks
            ' entries by setting their Text. The camera lists are filled only when CheckVideo
            ' returns True.
            LoadPinTz()
            Dim x As New Utility
            If x.CheckVideo = True Then
                LoadCam2()
            End If
            ' Each feature check only hides or disables its controls. The stored values of those
            ' fields are still loaded and saved as usual.
            If x.CheckGlobal = False Then
                Label19.Visible = False
                txtGlobalAnti.Visible = False
            End If
            If x.CheckFireAlarm = False Then
                ChkFireAlarm.Enabled = False
            End If
            If x.CheckAlarm = False Then
                chkAlarm.Enabled = False
            End If
            If x.CheckLift = False Then
                chkLift.Enabled = False
            End If
            x = Nothing
            ' Session("DoorAction") chooses the mode. "Edit" loads the stored controller, "New"
            ' only proposes the next unit number, and "Add" and "AddManual" take the IP and door
            ' ID from the session. Any other value, including an empty or expired session, sends
            ' the user to the home page.
            Select Case Session("DoorAction")
                Case "Edit"
                    ShowData()
                Case "New"
                    ' GetNextUnitNo returns the highest stored unit number plus one as text, e.g.
                    ' "13" when the maximum is "0012". Val turns it into the number the spin
                    ' control holds.
                    txtUnitNo.Value = Val(GetNextUnitNo)
                Case "Add", "AddManual"
                    lblip.Text = Session("DoorIP") & " : "
                    txtDoorID.Value = Session("DoorID")
                    txtUnitNo.Value = Val(GetNextUnitNo)
                    cboPushButtonTz.Text = "01"
                    ' "Add" reads the network settings live from the device. "AddManual" instead
                    ' unlocks the MAC, firmware and device-name boxes so the user can type them.
                    If Session("DoorAction") <> "AddManual" Then
                        LoadFromController()
                    Else
                        txtMac.Enabled = True
                        txtFirmware.Enabled = True
                        txtNMac.Enabled = True
                        txtNDeviceName.Enabled = True
                    End If
                Case Else
                    ' Redirect with one argument ends the response, so no further page code runs
                    ' for this request.
                    Response.Redirect("~/Default.aspx")
            End Select
        End If
    End Sub
    Protected Sub RegCam()
        Dim StrScript As String = "<script language='javascript'>"
        StrScript += "function Load()"
        StrScript += "{"
        StrScript += "var authenticationTypeValue = parseInt(0);"
        StrScript += "var res = imageViewer.Connect('http://192.168.0.5:2002', 'admin', 'PASSWORD', authenticationTypeValue); "
        StrScript += "imageViewer.SelectCamera(imageViewer.Cameras.Item(0));"
        StrScript += "for (var index = 0; index < imageViewer.Cameras.Count; index++)"
        StrScript += "{"
        StrScript += "var camera = imageViewer.Cameras.item(index);"
        StrScript += "var option = document.createElement('OPTION');"
        StrScript += "option.innerText = camera.Name;"
        StrScript += "option.value = camera.Name;"
        StrScript += "document.getElementById ('cboCamEntry1').appendChild(option);"
        StrScript += "}"
        StrScript += "}"
        StrScript += "</script>"
        Page.RegisterClientScriptBlock("email", StrScript)
    End Sub

    Protected Sub LoadPinTz()
        '//Populate PIN code time zone
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()

        ' Every list is cleared first, so calling this again does not duplicate entries. All
        ' seventeen lists then receive the same distinct TZNO values in reader order.
        cboCardPinInTz.Items.Clear()
        cboCardPinOutTz.Items.Clear()
        CboLockRelTZ.Items.Clear()
        CboAntipassback.Items.Clear()
        cboPushButtonTz.Items.Clear()
        cboDualCardInTZ.Items.Clear()
        cboDualCardOutTZ.Items.Clear()

        ' These ten lists hold the time zone of each of the ten unit PIN codes. ShowData sets them
        ' from two-character blocks of UnitPinNoTZ.
        cboPin1.Items.Clear()
        cboPin2.Items.Clear()
        cboPin3.Items.Clear()
        cboPin4.Items.Clear()
        cboPin5.Items.Clear()
        cboPin6.Items.Clear()
        cboPin7.Items.Clear()
        cboPin8.Items.Clear()
        cboPin9.Items.Clear()
        cboPin10.Items.Clear()

        Dim cmd1 As New SqlCommand("Select Distinct TZNO from TimeZone", conn)
        Dim myReader As SqlDataReader = cmd1.ExecuteReader()

        ' Each TZNO value is added as its text form. ShowData and BtnSave work with these texts
        ' rather than with indexes.
        While myReader.Read()
            cboCardPinInTz.Items.Add(myReader("TZNO").ToString())
            cboCardPinOutTz.Items.Add(myReader("TZNO").ToString())
            CboLockRelTZ.Items.Add(myReader("TZNO").ToString())
            CboAntipassback.Items.Add(myReader("TZNO").ToString())
            cboPushButtonTz.Items.Add(myReader("TZNO").ToString())
            cboDualCardInTZ.Items.Add(myReader("TZNO").ToString())
            cboDualCardOutTZ.Items.Add(myReader("TZNO").ToString())

            cboPin1.Items.Add(myReader("TZNO").ToString())
            cboPin2.Items.Add(myReader("TZNO").ToString())
            cboPin3.Items.Add(myReader("TZNO").ToString())
            cboPin4.Items.Add(myReader("TZNO").ToString())
            cboPin5.Items.Add(myReader("TZNO").ToString())
            cboPin6.Items.Add(myReader("TZNO").ToString())
            cboPin7.Items.Add(myReader("TZNO").ToString())
            cboPin8.Items.Add(myReader("TZNO").ToString())
            cboPin9.Items.Add(myReader("TZNO").ToString())
            cboPin10.Items.Add(myReader("TZNO").ToString())
        End While
        myReader.Close()
        conn.Close()
    End Sub

    Protected Sub LoadCam()
        cboCamEntry1.Items.Clear()
        cboCamEntry2.Items.Clear()
        cboCamEntry3.Items.Clear()
        cboCamExit1.Items.Clear()
        cboCamExit2.Items.Clear()
        cboCamExit3.Items.Clear()
        cboCamExit1.Items.Add("Null")
        cboCamExit2.Items.Add("Null")
        cboCamExit3.Items.Add("Null")

        cboCamEntry1.Items.Add("Null")
        cboCamEntry2.Items.Add("Null")
        cboCamEntry3.Items.Add("Null")

        Dim str1 As String = ""
        Dim str2 As String = ""
        Dim str3 As String = ""
        Dim connx As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        connx.Open()
        Dim cmdx As New SqlCommand("Select * from Table11", connx)
        Dim myReadery As SqlDataReader = cmdx.ExecuteReader()
        If myReadery.Read() Then
            str1 = myReadery(0).ToString()
            str2 = myReadery(1).ToString()
            str3 = myReadery(2).ToString()
        End If
        myReadery.Close()
        connx.Close()
        Try
            ' Create system info object
            _systemInfo = New SystemInfo(str1, str2, str3, AuthenticationType.WindowsDefault)

            ' Add all cameras to all dropdown boxes in page
            If (SystemInfo.IsConnected) Then
                For Each camera As Camera In SystemInfo.Cameras

                    cboCamEntry1.Items.Add(camera.ToString)
                    cboCamEntry2.Items.Add(camera.ToString)
                    cboCamEntry3.Items.Add(camera.ToString)

                    cboCamExit1.Items.Add(camera.ToString)
                    cboCamExit2.Items.Add(camera.ToString)
                    cboCamExit3.Items.Add(camera.ToString)
                Next
            End If


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the six camera dropdowns from column Table16_02 of every Table16 row. Each list
    ''' starts with a literal "Null" entry, so a door can be left without a camera in a slot. Entry
    ''' and exit lists receive identical contents.
    ''' </summary>
    Protected Sub LoadCam2()
        cboCamEntry1.Items.Clear()
        cboCamEntry2.Items.Clear()
        cboCamEntry3.Items.Clear()
        cboCamExit1.Items.Clear()
        cboCamExit2.Items.Clear()
        cboCamExit3.Items.Clear()
        cboCamExit1.Items.Add("Null")
        cboCamExit2.Items.Add("Null")
        cboCamExit3.Items.Add("Null")

        cboCamEntry1.Items.Add("Null")
        cboCamEntry2.Items.Add("Null")
        cboCamEntry3.Items.Add("Null")
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        Dim cmd As New SqlCommand("Select * from Table16", conn)
        Dim myReader As SqlDataReader = cmd.ExecuteReader()
        ' Rows are added in reader order with no sorting or de-duplication.
        While myReader.Read()
            cboCamEntry1.Items.Add(myReader("Table16_02").ToString())
            cboCamEntry2.Items.Add(myReader("Table16_02").ToString())
            cboCamEntry3.Items.Add(myReader("Table16_02").ToString())
            cboCamExit1.Items.Add(myReader("Table16_02").ToString())
            cboCamExit2.Items.Add(myReader("Table16_02").ToString())
            cboCamExit3.Items.Add(myReader("Table16_02").ToString())
        End While
        myReader.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Loads one controller, keyed by Session("DoorUnitNo"), into the form. It also keeps the
    ''' original values of the audited fields under the rr session keys. BtnSave compares the edited
    ''' form against those keys to write change entries, so this must run on the Edit load before
    ''' any save. If no row matches, the controller boxes keep their defaults, but the network
    ''' lookup below still runs.
    ''' </summary>
    Protected Sub ShowData()
        lblip.Text = Session("DoorIP") & " : "
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        Dim cmd As New SqlCommand("Select * from Controller WHere UnitNo=@UnitNo", conn)
        ' Appending "" turns a missing session value into an empty string, so the query simply
        ' finds no row instead of receiving Nothing.
        cmd.Parameters.AddWithValue("@UnitNo", Session("DoorUnitNo") & "")
        Dim myReader As SqlDataReader = cmd.ExecuteReader()
        If myReader.Read() Then
            Session("rrTagName") = myReader("TagName").ToString()
            Session("rrIP") = myReader("Controller_01").ToString()
            Session("rrOpenTime") = myReader("OpenTime").ToString()
            Session("rrReleaseTime") = myReader("ReleaseTime").ToString()
            ' CBool on the text of a column accepts "True"/"False" as well as numeric strings. A
            ' NULL column gives "" here, and CBool throws on that.
            Session("rrAutoPinMode") = CBool(myReader("AutoPin").ToString())
            Session("rrCardPinMode") = CBool(myReader("CardPinMode").ToString())
            Session("rrBuzzer") = CBool(myReader("Buzzer").ToString())
            Session("rrFireAlarm") = CBool(myReader("Controller_12").ToString())
            Session("rrGuardTour") = CBool(myReader("GTMode").ToString())
            Session("rrAlarm") = CBool(myReader("AlarmMode").ToString())
            Session("rrLCD") = CBool(myReader("Controller_08").ToString())
            Session("rrLiftMode") = CBool(myReader("LiftMode").ToString())

            TxtTagName.Text = myReader("TagName").ToString()
            txtDescription.Text = myReader("Desc").ToString()
            ' Val drops the zero padding, so a stored "0013" shows as 13 in the spin box.
            txtUnitNo.Value = Val(myReader("UnitNo").ToString())
            txtIP.Text = myReader("Controller_01").ToString()
            txtMac.Text = myReader("Controller_09").ToString()
            txtFirmware.Text = myReader("Controller_10").ToString()
            txtDoorID.Text = myReader("Controller_02").ToString()
            ChkAutoPinMode.Checked = CBool(myReader("AutoPin").ToString())
            ChkCardPinMode.Checked = CBool(myReader("CardPinMode").ToString())
            ChkLockout.Checked = CBool(myReader("CardLockOut").ToString())
            ChkBuzzer.Checked = CBool(myReader("Buzzer").ToString())
            ChkFireAlarm.Checked = CBool(myReader("Controller_12").ToString())
            ChkReportMode.Checked = CBool(myReader("ReportMode").ToString())
            chkGuardTour.Checked = CBool(myReader("GTMode").ToString())
            chkRandomCheck.Checked = CBool(myReader("RCMode").ToString())
            chkDualCardMode.Checked = CBool(myReader("DualCardMode").ToString())
            ' Val followed by Format "00" pads numeric codes to two digits, e.g. a stored 3
            ' becomes "03", so the text lines up with two-digit list entries. Non-numeric text
            ' becomes "00".
            cboDualCardInTZ.Text = Format(Val(myReader("DualCardInTZ").ToString()), "00")
            cboDualCardOutTZ.Text = Format(Val(myReader("DualCardOutTZ").ToString()), "00")
            ' Rack values are numeric, and Val turns empty text into 0.
            cboRackControl.SelectedValue = Val(myReader("RackOutputControl").ToString())
            cboRackID.Value = Val(myReader("RackID").ToString())

            chkAlarm.Checked = CBool(myReader("AlarmMode").ToString())
            chkRandomCheck.Checked = CBool(myReader("RCMode").ToString())
            chkLCD.Checked = CBool(myReader("Controller_08").ToString())
            chkLift.Checked = CBool(myReader("LiftMode").ToString())
            ' A blank Controller_15 leaves the check box at its default instead of reaching CBool.
            If myReader("Controller_15").ToString().Trim <> "" Then
                chkFalcoLook.Checked = CBool(myReader("Controller_15").ToString())
            End If

            cboCardPinInTz.Text = Format(Val(myReader("CardPinInTZ").ToString()), "00")
            cboCardPinOutTz.Text = Format(Val(myReader("CardPinOutTZ").ToString()), "00")
            CboLockRelTZ.Text = Format(Val(myReader("RelTZ").ToString()), "00")
            CboAntipassback.Text = Format(Val(myReader("AntiPBTZ").ToString()), "00")
            cboPushButtonTz.Text = Format(Val(myReader("PushButtonTZ").ToString()), "00")

            txtOpenTime.Text = myReader("OpenTime").ToString()
            ' With random check mode on, the OpenTime column holds the random counter, matching
            ' how BtnSave writes @OpenTime. txtOpenTime still shows the raw column.
            If chkRandomCheck.Checked Then
                txtRandomCOunter.Value = Val(myReader("OpenTime").ToString())
            End If
            txtReleaseTime.Text = myReader("ReleaseTime").ToString()

            ' This is the raw global anti-passback number. BtnSave derives the Controller_03 flag
            ' from it.
            txtGlobalAnti.Value = myReader("Controller_07").ToString()


            ' UnitPinNo packs ten PINs as consecutive 4-character blocks (characters 0-3, 4-7, up
            ' to 36-39), so the column must hold at least 40 characters or Substring throws. For
            ' example, "11112222..." gives txtPin1 "1111" and txtPin2 "2222".
            txtPin1.Text = myReader("UnitPinNo").ToString().Substring(0, 4)
            txtPin2.Text = myReader("UnitPinNo").ToString().Substring(4, 4)
            txtPin3.Text = myReader("UnitPinNo").ToString().Substring(8, 4)
            txtPin4.Text = myReader("UnitPinNo").ToString().Substring(12, 4)
            txtPin5.Text = myReader("UnitPinNo").ToString().Substring(16, 4)
            txtPin6.Text = myReader("UnitPinNo").ToString().Substring(20, 4)
            txtPin7.Text = myReader("UnitPinNo").ToString().Substring(24, 4)
            txtPin8.Text = myReader("UnitPinNo").ToString().Substring(28, 4)
            txtPin9.Text = myReader("UnitPinNo").ToString().Substring(32, 4)
            txtPin10.Text = myReader("UnitPinNo").ToString().Substring(36, 4)

            ' UnitPinNoTZ packs the ten PIN time zones the same way in 2-character blocks, 20
            ' characters in all. Block n belongs to PIN n.
            cboPin1.Text = myReader("UnitPinNoTZ").ToString().Substring(0, 2)
            cboPin2.Text = myReader("UnitPinNoTZ").ToString().Substring(2, 2)
            cboPin3.Text = myReader("UnitPinNoTZ").ToString().Substring(4, 2)
            cboPin4.Text = myReader("UnitPinNoTZ").ToString().Substring(6, 2)
            cboPin5.Text = myReader("UnitPinNoTZ").ToString().Substring(8, 2)
            cboPin6.Text = myReader("UnitPinNoTZ").ToString().Substring(10, 2)
            cboPin7.Text = myReader("UnitPinNoTZ").ToString().Substring(12, 2)
            cboPin8.Text = myReader("UnitPinNoTZ").ToString().Substring(14, 2)
            cboPin9.Text = myReader("UnitPinNoTZ").ToString().Substring(16, 2)
            cboPin10.Text = myReader("UnitPinNoTZ").ToString().Substring(18, 2)
            ' The network IP box first gets the stored controller IP. A matching Table01 row below
            ' replaces it with the session IP.
            txtNIP.Text = myReader("Controller_01").ToString()
            ' The six camera slots are applied only when EntryCam has text. Otherwise the camera
            ' lists stay as LoadCam2 built them.
            If myReader("EntryCam").ToString.Trim <> "" Then
                cboCamEntry1.Text = myReader("EntryCam").ToString()
                cboCamEntry2.Text = myReader("EntryCam1").ToString()
                cboCamEntry3.Text = myReader("EntryCam2").ToString()
                cboCamExit1.Text = myReader("ExitCam").ToString()
                cboCamExit2.Text = myReader("ExitCam1").ToString()
                cboCamExit3.Text = myReader("ExitCam2").ToString()
            End If
            chkActive.Checked = CBool(myReader("Status"))
        End If
        myReader.Close()
        Dim myReaderx As SqlDataReader
        ' Network settings live in Table01, keyed by the unit number padded to four digits (13
        ' becomes "0013"), the same form BtnSave writes. The previous reader is closed first
        ' because this connection serves one open reader at a time.
        Dim strz As String = "Select * from Table01 Where Table01_01 = '" & Format(txtUnitNo.Value, "0000") & "'"
        Dim cmdz As New SqlCommand(strz, conn)
        myReaderx = cmdz.ExecuteReader()
        If myReaderx.Read() Then
            ' When a stored network row exists it takes priority over the device, but the IP shown
            ' still comes from the session rather than from the row.
            txtNIP.Text = Session("DoorIP")
            txtNMac.Text = myReaderx("Table01_06").ToString()
            txtNGateway.Text = myReaderx("Table01_07").ToString()
            txtNSubNet.Text = myReaderx("Table01_08").ToString()
            txtNDestIp.Text = myReaderx("Table01_09").ToString()
            txtNDestTCP.Text = myReaderx("Table01_10").ToString()
            txtNSrcIP.Text = myReaderx("Table01_11").ToString()
            txtNSrcUDP.Text = myReaderx("Table01_12").ToString()
            txtNInfoDestIP.Text = myReaderx("Table01_13").ToString()
            txtNDeviceName.Text = myReaderx("Table01_14").ToString()
        Else
            ' Without a stored row, the settings are read live from the device. In Edit mode
            ' LoadFromController fills only the network boxes and leaves the main IP, MAC and
            ' firmware boxes as loaded above.
            LoadFromController()
        End If
        myReaderx.Close()
        conn.Close()
    End Sub
    ''' <summary>
    ''' Reads the device's network parameters for Session("DoorIP") and the door ID in txtDoorID, on
    ''' fixed port 2003. UseSDK is called before the command client is created, and ReleaseSDK after
    ''' the client is released. Any exception is swallowed, leaving the boxes unchanged from that
    ''' point on.
    ''' </summary>
    Protected Sub LoadFromController()
        Try
            Dim util As New Utility
            util.UseSDK()

            ' Get Network Setting 
            Dim networkParam As NetworkParameterStruct
            Dim errmsg As String = ""

            Dim FalcoCommandClient As FalcoCommandClient = New FalcoCommandClient
            ' A return value of 0 means networkParam was filled. Anything else takes the fallback
            ' branch. Val gives 0 for an empty door ID box.
            Dim ret As Integer = FalcoCommandClient.FalcoGetNetworkParameter(Session("DoorIP"), 2003, CInt(Val(txtDoorID.Text)), networkParam, errmsg)
            If ret <> 0 Then
                ' The fallback takes the IP, MAC and device name from the session and adds fixed
                ' defaults for the remaining fields.
                txtNIP.Text = Session("DoorIP")
                txtNMac.Text = Session("DoorMac")
                txtNDeviceName.Text = Session("DeviceName")

                ' The destination TCP port follows the device name: a name containing "T1" gets
                ' 1007, and any other name gets 1008. The discovery path in the other overload
                ' uses the same rule.
                If txtNDeviceName.Text.Contains("T1") = True Then
                    txtNDestTCP.Text = "1007"
                Else
                    txtNDestTCP.Text = "1008"
                End If


                txtNSrcUDP.Text = "2003"
                ' These are fixed starting values. The user can overwrite them before updating the
                ' device or saving.
                txtNGateway.Text = "255.255.255.0"
                txtNSubNet.Text = "255.255.255.0"
                txtNDestIp.Text = "0.0.0.0"
                ' Only "Add" copies into the main identity boxes. In other modes those come from
                ' the stored controller row, so a device read does not replace them.
                If Session("DoorAction") = "Add" Then
                    txtIP.Text = Session("DoorIP")
                    txtMac.Text = Session("DoorMac")
                    txtFirmware.Text = Session("DeviceName")
                End If
            Else
                ' On success each struct field is copied into its network box.
                txtNMac.Text = networkParam.MAC
                txtNGateway.Text = networkParam.GateWayIP
                txtNSubNet.Text = networkParam.NetMask
                txtNDestIp.Text = networkParam.DestIP
                txtNDestTCP.Text = networkParam.DestTCPPort
                txtNSrcUDP.Text = networkParam.SrcUDPPort
                txtNDeviceName.Text = networkParam.DeviceName
                ' The same rule applies on success: the main IP, MAC and firmware boxes take the
                ' device's answer only while adding.
                If Session("DoorAction") = "Add" Then
                    txtIP.Text = Session("DoorIP")
                    txtNIP.Text = Session("DoorIP")
                    txtMac.Text = networkParam.MAC
                    txtFirmware.Text = networkParam.DeviceName
                End If
            End If
            ' The COM wrapper is released explicitly here instead of being left to garbage
            ' collection.
            Marshal.ReleaseComObject((FalcoCommandClient))
            util.ReleaseSDK()
            util = Nothing

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Network refresh for an explicit IP and door ID, used by the refresh button. A successful
    ''' direct query fills the network boxes and the main MAC and firmware boxes, whatever the mode.
    ''' Otherwise it falls back to broadcast discovery and matches the replies by IP.
    ''' </summary>
    Protected Sub LoadFromController(ip As String, doorid As String)
        Try
            ' Get Network Setting 
            Dim networkParam As NetworkParameterStruct
            Dim errmsg As String = ""

            Dim util As New Utility
            util.UseSDK()
            Dim FalcoCommandClient As FalcoCommandClient = New FalcoCommandClient
            Dim ret As Integer = FalcoCommandClient.FalcoGetNetworkParameter(ip, 2003, doorid, networkParam, errmsg)
            If ret = 0 Then

                ' Unlike the parameterless overload, the main MAC and firmware boxes are always
                ' overwritten here, so a refresh in Edit mode changes what Save will store.
                txtNMac.Text = networkParam.MAC
                txtNGateway.Text = networkParam.GateWayIP
                txtNSubNet.Text = networkParam.NetMask
                txtNDestIp.Text = networkParam.DestIP
                txtNDestTCP.Text = networkParam.DestTCPPort
                txtNSrcUDP.Text = networkParam.SrcUDPPort
                txtNDeviceName.Text = networkParam.DeviceName
                txtMac.Text = networkParam.MAC
                txtFirmware.Text = networkParam.DeviceName
            Else
                ' In the discovery path, the destination IP defaults to this server's first DNS
                ' address. A broadcast query then goes out on port 32767, and the code waits a
                ' fixed 3 seconds for replies before reading the collected list. Errors in this
                ' block are caught here, so ReleaseSDK below still runs.
                Try
                    txtNGateway.Text = "255.255.255.0"
                    txtNSubNet.Text = "255.255.255.0"
                    Dim strHostName = Dns.GetHostName()
                    ' AddressList(0) is whatever the resolver lists first, which on some hosts is
                    ' an IPv6 address.
                    Dim strClientIP = Dns.GetHostEntry(strHostName).AddressList(0).ToString
                    txtNDestIp.Text = strClientIP
                    FalcoCommandClient.FalcoBroadcastGetNetworkParameter("255.255.255.255", 32767, "")
                    Thread.Sleep(3000)

                    Dim ipx As String
                    Dim MAC As String
                    Dim DeviceName As String
                    ipx = ""
                    MAC = ""
                    DeviceName = ""
                    If FalcoCommandClient.GetControllerCount > 0 Then
                        ' Enumeration ends as soon as EnumControllerInfo returns False. The code
                        ' reads ipx, MAC and DeviceName after each call.
                        For id As Integer = 0 To FalcoCommandClient.GetControllerCount
                            If Not FalcoCommandClient.EnumControllerInfo(id, ipx, MAC, DeviceName) Then
                                ' enumrated all devices
                                Exit For
                            End If
                            ' Only a device whose reported IP equals the requested one fills the
                            ' boxes. If several match, the last one wins; if none match, the MAC
                            ' and device-name boxes keep their old text.
                            If ipx = ip Then
                                txtMac.Text = MAC
                                txtFirmware.Text = DeviceName
                                If DeviceName.Contains("T1") = True Then
                                    txtNDestTCP.Text = "1007"
                                Else
                                    txtNDestTCP.Text = "1008"
                                End If

                                txtNMac.Text = MAC
                                txtNDeviceName.Text = DeviceName
                            End If

                        Next
                    End If
                    ' The source UDP port is set to 2003 whether or not any device matched.
                    txtNSrcUDP.Text = "2003"
                Catch ex As Exception

                End Try
            End If
            util.ReleaseSDK()
            util = Nothing
            Marshal.ReleaseComObject((FalcoCommandClient))
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Save handler. Validation runs in a fixed order and stops at the first failure, showing a
    ''' message in lblNote and focusing the offending box: tag name, IP, each of the ten PINs, then
    ''' release time against open time. Duplicate checks follow, and only outside Edit mode.
    ''' </summary>
    Protected Sub BtnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSave.Click

        '//Check Tag Name
        If TxtTagName.Text = "" Then
            lblNote.Text = GetLocalResourceObject("String1").ToString()
            SetFocus(TxtTagName)
            Exit Sub
        End If

        '//Check IP Address
        If txtIP.Text = "" Then
            lblNote.Text = GetLocalResourceObject("String2").ToString()
            SetFocus(txtIP)
            Exit Sub
        End If
        '//Check PIN Number
        If txtPin1.Text = "" Then
            lblNote.Text = GetLocalResourceObject("String3").ToString()
            SetFocus(txtPin1)
            Exit Sub
        End If
        If txtPin2.Text = "" Then
            lblNote.Text = GetLocalResourceObject("String3").ToString()
            SetFocus(txtPin2)
            Exit Sub
        End If
        If txtPin3.Text = "" Then
            lblNote.Text = GetLocalResourceObject("String3").ToString()
            SetFocus(txtPin3)
            Exit Sub
        End If
        If txtPin4.Text = "" Then
            lblNote.Text = GetLocalResourceObject("String3").ToString()
            SetFocus(txtPin4)
            Exit Sub
        End If
        If txtPin5.Text = "" Then
            lblNote.Text = GetLocalResourceObject("String3").ToString()
            SetFocus(txtPin5)
            Exit Sub
        End If
        If txtPin6.Text = "" Then
            lblNote.Text = GetLocalResourceObject("String3").ToString()
            SetFocus(txtPin6)
            Exit Sub
        End If
        If txtPin7.Text = "" Then
            lblNote.Text = GetLocalResourceObject("String3").ToString()
            SetFocus(txtPin7)
            Exit Sub
        End If
        If txtPin8.Text = "" Then
            lblNote.Text = GetLocalResourceObject("String3").ToString()
            SetFocus(txtPin8)
            Exit Sub
        End If
        If txtPin9.Text = "" Then
            lblNote.Text = GetLocalResourceObject("String3").ToString()
            SetFocus(txtPin9)
            Exit Sub
        End If
        If txtPin10.Text = "" Then
            lblNote.Text = GetLocalResourceObject("String3").ToString()
            SetFocus(txtPin10)
            Exit Sub
        End If
        ' Release time may not exceed open time. For example, release 8 with open 5 is rejected,
        ' while equal values pass.
        If txtReleaseTime.Value > txtOpenTime.Value Then
            lblNote.Text = "Door Release time cannot greater than Door Open Time ! "
            SetFocus(txtOpenTime)
            Exit Sub
        End If
        ' Duplicate checks apply to "New", "Add" and "AddManual". The IP check uses the session IP
        ' and door ID rather than the text boxes, while the unit number and tag checks use the
        ' form values.
        If Session("DoorAction") <> "Edit" Then
            If CheckIP(Session("DoorIP"), Session("DoorID")) = True Then
                lblNote.Text = GetLocalResourceObject("String4").ToString()
                SetFocus(txtIP)
                Exit Sub
            End If
            ' The unit number is passed padded to four digits, the form in which UnitNo is stored.
            If CheckUnitNo(Format(txtUnitNo.Value, "0000")) = True Then
                lblNote.Text = GetLocalResourceObject("String5").ToString()
                SetFocus(txtUnitNo)
                Exit Sub
            End If
            '//Check TagName
            If CheckTag(TxtTagName.Text) = True Then
                lblNote.Text = GetLocalResourceObject("String6").ToString()
                SetFocus(txtUnitNo)
                Exit Sub
            End If
        End If

        Dim cmd As SqlCommand
        Dim cmd2 As SqlCommand
        Dim cmd4 As SqlCommand
        Dim conn As SqlConnection
        Dim strx As String
        Dim str2 As String
        Dim str4 As String
        Dim str3 As String

        Dim str5 As String
        Dim au As Utility
        Dim tmp As String


        Dim UnitPINno As String
        Dim UnitPINnoTZ As String

        ' One ten-slot array is reused, first to join the PIN texts and then the PIN time-zone
        ' texts. ShowData reads these back in fixed 4- and 2-character blocks, so the blocks line
        ' up on the next load only when each PIN is four characters and each time zone two.
        Dim UnitPin As String() = New String(9) {}     'declare single dimension string array


        UnitPin(0) = txtPin1.Text.Trim()
        UnitPin(1) = txtPin2.Text.Trim()
        UnitPin(2) = txtPin3.Text.Trim()
        UnitPin(3) = txtPin4.Text.Trim()
        UnitPin(4) = txtPin5.Text.Trim()
        UnitPin(5) = txtPin6.Text.Trim()
        UnitPin(6) = txtPin7.Text.Trim()
        UnitPin(7) = txtPin8.Text.Trim()
        UnitPin(8) = txtPin9.Text.Trim()
        UnitPin(9) = txtPin10.Text.Trim()
        ' For example, PINs "1234" and "5678" in the first two boxes give a string starting
        ' "12345678".
        UnitPINno = String.Concat(UnitPin)


        UnitPin(0) = cboPin1.Text.Trim()
        UnitPin(1) = cboPin2.Text.Trim()
        UnitPin(2) = cboPin3.Text.Trim()
        UnitPin(3) = cboPin4.Text.Trim()
        UnitPin(4) = cboPin5.Text.Trim()
        UnitPin(5) = cboPin6.Text.Trim()
        UnitPin(6) = cboPin7.Text.Trim()
        UnitPin(7) = cboPin8.Text.Trim()
        UnitPin(8) = cboPin9.Text.Trim()
        UnitPin(9) = cboPin10.Text.Trim()
        UnitPINnoTZ = String.Concat(UnitPin)
        ' Edit mode updates the row found by the old unit number in Session("DoorUnitNo"), so a
        ' unit number changed in the form is written onto that same row. Text values are spliced
        ' in through RepStr. Time zones, timings, rack values, door ID and the global
        ' anti-passback value go in as parameters shared with the insert below.
        If Session("DoorAction") = "Edit" Then
            strx = "UPDATE Controller set "
            strx &= "TagName = '" & RepStr(TxtTagName.Text) & "',"
            strx &= "[Desc] = '" & RepStr(txtDescription.Text) & "',"
            strx &= "UnitNo = '" & Format(txtUnitNo.Value, "0000") & "',"
            strx &= "Controller_01 = '" & RepStr(txtIP.Text) & "',"
            strx &= "Controller_09 = '" & RepStr(txtMac.Text) & "',"
            strx &= "Controller_10 = '" & RepStr(txtFirmware.Text) & "',"
            strx &= "Controller_02 = @Controller_02,"
            strx &= "AutoPin = " & (IIf(ChkAutoPinMode.Checked = True, 1, 0)) & ","
            strx &= "CardPinMode = " & (IIf(ChkCardPinMode.Checked = True, 1, 0)) & ","
            strx &= "CardLockOut = " & (IIf(ChkLockout.Checked = True, 1, 0)) & ","
            strx &= "Buzzer = " & (IIf(ChkBuzzer.Checked = True, 1, 0)) & ","
            strx &= "Controller_12 = " & (IIf(ChkFireAlarm.Checked = True, 1, 0)) & ","
            strx &= "ReportMode = " & (IIf(ChkReportMode.Checked = True, 1, 0)) & ","
            strx &= "GTMode = " & (IIf(chkGuardTour.Checked = True, 1, 0)) & ","
            strx &= "RCMode = " & (IIf(chkRandomCheck.Checked = True, 1, 0)) & ","
            strx &= "AlarmMode = " & (IIf(chkAlarm.Checked = True, 1, 0)) & ","
            strx &= "Controller_08 = " & (IIf(chkLCD.Checked = True, 1, 0)) & ","
            strx &= "LiftMode = " & (IIf(chkLift.Checked = True, 1, 0)) & ","
            strx &= "DualCardMode = " & (IIf(chkDualCardMode.Checked = True, 1, 0)) & ","
            strx &= "DualCardInTZ = @DualCardInTZ,"
            strx &= "DualCardOutTZ = @DualCardOutTZ,"
            strx &= "Status = " & (IIf(chkActive.Checked = True, 1, 0)) & ","
            strx &= "CardPinInTZ = @CardPinInTZ,"
            strx &= "CardPinOutTZ = @CardPinOutTZ,"
            strx &= "RelTZ = @RelTZ,"
            strx &= "AntiPBTZ = @AntiPBTZ,"
            strx &= "PushButtonTZ = @PushButtonTZ,"
            strx &= "OpenTime = @OpenTime,"
            strx &= "RackOutputControl = @RackOutputControl,"
            strx &= "RackID = @RackID,"
            strx &= "ReleaseTime = @ReleaseTime,"
            strx &= "Controller_07 = @Controller_07,"
            strx &= "UnitPinNo = '" & RepStr(UnitPINno) & "',"
            strx &= "UnitPinNoTz = '" & RepStr(UnitPINnoTZ) & "',"
            strx &= "EntryCam = '" & RepStr(cboCamEntry1.Text) & "',"
            strx &= "EntryCam1 = '" & RepStr(cboCamEntry2.Text) & "',"
            strx &= "EntryCam2 = '" & RepStr(cboCamEntry3.Text) & "',"
            strx &= "ExitCam = '" & RepStr(cboCamExit1.Text) & "',"
            strx &= "ExitCam1 = '" & RepStr(cboCamExit2.Text) & "',"
            strx &= "ExitCam2 = '" & RepStr(cboCamExit3.Text) & "',"
            ' Both the update and the insert write ControllerType as "Card Access".
            strx &= "ControllerType = '" & "Card Access" & "',"
            ' Controller_03 is a derived flag: "1" when the global anti-passback value is above
            ' zero, otherwise "0". Controller_07 keeps the number itself, so 5 gives flag "1" and
            ' 0 gives "0".
            Dim GlobalAntiOn As String = "0"
            If txtGlobalAnti.Value > 0 Then
                GlobalAntiOn = "1"
            End If
            strx &= "Controller_03 = '" & GlobalAntiOn & "',"
            ' Controller_04 and Controller_05 are set to "0" on every save.
            strx &= "Controller_04 = '" & "0" & "',"
            strx &= "Controller_05 = '" & "0" & "',"
            strx &= "Controller_15 = '" & (IIf(chkFalcoLook.Checked = True, 1, 0)) & "'"
            strx &= " Where UnitNo = '" & RepStr(Session("DoorUnitNo") & "") & "'"
            au = New Utility
            ' AuditTrial is called before the SQL below is executed.
            au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Update Door : " & RepStr(TxtTagName.Text))
            au = Nothing

        Else
            ' The insert also fills Workstation with the controller IP, so Workstation and
            ' Controller_01 start equal. The column order here must match the VALUES list built
            ' below, item by item.
            strx = "INSERT INTO Controller(TagName,Workstation,[Desc],UnitNo,Controller_01,Controller_09,Controller_10,Controller_02,AutoPin,CardPinMode,CardLockOut,Buzzer,Controller_12,ReportMode,GTMode,RCMode,AlarmMode,Controller_08,LiftMode,DualCardMode,DualCardInTZ,DualCardOutTZ,RackOutputControl,RackID,Status,CardPinInTZ,CardPinOutTZ,RelTZ,AntiPBTZ,PushButtonTZ,OpenTime,ReleaseTime,Controller_07,UnitPinNo,UnitPinNoTZ,EntryCam,EntryCam1,EntryCam2,ExitCam,ExitCam1,ExitCam2,ControllerType,Controller_03,Controller_04,Controller_05,Controller_15)"
            strx &= "VALUES ('" & RepStr(TxtTagName.Text) & "',"
            strx &= "'" & RepStr(txtIP.Text) & "',"
            strx &= "'" & RepStr(txtDescription.Text) & "',"
            strx &= "'" & Format(txtUnitNo.Value, "0000") & "',"
            strx &= "'" & RepStr(txtIP.Text) & "',"
            strx &= "'" & RepStr(txtMac.Text) & "',"
            strx &= "'" & RepStr(txtFirmware.Text) & "',"
            strx &= "@Controller_02,"
            strx &= "" & (IIf(ChkAutoPinMode.Checked = True, 1, 0)) & ","
            strx &= "" & (IIf(ChkCardPinMode.Checked = True, 1, 0)) & ","
            strx &= "" & (IIf(ChkLockout.Checked = True, 1, 0)) & ","
            strx &= "" & (IIf(ChkBuzzer.Checked = True, 1, 0)) & ","
            strx &= "" & (IIf(ChkFireAlarm.Checked = True, 1, 0)) & ","
            strx &= "" & (IIf(ChkReportMode.Checked = True, 1, 0)) & ","
            strx &= "" & (IIf(chkGuardTour.Checked = True, 1, 0)) & ","
            strx &= "" & (IIf(chkRandomCheck.Checked = True, 1, 0)) & ","
            strx &= "" & (IIf(chkAlarm.Checked = True, 1, 0)) & ","
            strx &= "" & (IIf(chkLCD.Checked = True, 1, 0)) & ","
            strx &= "" & (IIf(chkLift.Checked = True, 1, 0)) & ","
            strx &= "" & (IIf(chkDualCardMode.Checked = True, 1, 0)) & ","
            strx &= "@DualCardInTZ,"
            strx &= "@DualCardOutTZ,"
            strx &= "@RackOutputControl,"
            strx &= "@RackID,"
            strx &= "" & (IIf(chkActive.Checked = True, 1, 0)) & ","
            strx &= "@CardPinInTZ,"
            strx &= "@CardPinOutTZ,"
            strx &= "@RelTZ,"
            strx &= "@AntiPBTZ,"
            strx &= "@PushButtonTZ,"
            strx &= "@OpenTime,"

            strx &= "@ReleaseTime,"
            strx &= "@Controller_07,"
            strx &= "'" & RepStr(UnitPINno) & "',"
            strx &= "'" & RepStr(UnitPINnoTZ) & "',"
            strx &= "'" & RepStr(cboCamEntry1.Text) & "',"
            strx &= "'" & RepStr(cboCamEntry2.Text) & "',"
            strx &= "'" & RepStr(cboCamEntry3.Text) & "',"
            strx &= "'" & RepStr(cboCamExit1.Text) & "',"
            strx &= "'" & RepStr(cboCamExit2.Text) & "',"
            strx &= "'" & RepStr(cboCamExit3.Text) & "',"
            strx &= "'" & "Card Access" & "',"
            Dim GlobalAntiOn As String = "0"
            If txtGlobalAnti.Value > 0 Then
                GlobalAntiOn = "1"
            End If
            strx &= "'" & GlobalAntiOn & "',"
            strx &= "'" & "0" & "',"
            strx &= "'" & "0" & "',"
            strx &= "'" & IIf(chkFalcoLook.Checked = True, 1, 0) & "')"
            au = New Utility
            au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Add New Door : " & RepStr(TxtTagName.Text))
            au = Nothing
        End If
        ' The update and the insert use the same thirteen parameter names, so this single
        ' parameter list serves whichever statement was built.
        conn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand(strx, conn)
        cmd.Parameters.AddWithValue("@Controller_02", txtDoorID.Text)
        cmd.Parameters.AddWithValue("@DualCardInTZ", cboDualCardInTZ.Text)
        cmd.Parameters.AddWithValue("@DualCardOutTZ", cboDualCardOutTZ.Text)
        cmd.Parameters.AddWithValue("@CardPinInTZ", cboCardPinInTz.Text)
        cmd.Parameters.AddWithValue("@CardPinOutTZ", cboCardPinOutTz.Text)
        cmd.Parameters.AddWithValue("@RelTZ", CboLockRelTZ.Text)
        cmd.Parameters.AddWithValue("@AntiPBTZ", CboAntipassback.Text)
        cmd.Parameters.AddWithValue("@PushButtonTZ", cboPushButtonTz.Text)
        ' With random check mode on, @OpenTime carries the random counter instead of the open
        ' time. ShowData reverses this on the next load.
        If chkRandomCheck.Checked Then
            cmd.Parameters.AddWithValue("@OpenTime", txtRandomCOunter.Value)
        Else
            cmd.Parameters.AddWithValue("@OpenTime", txtOpenTime.Text)
        End If
        cmd.Parameters.AddWithValue("@RackOutputControl", cboRackControl.SelectedValue)
        cmd.Parameters.AddWithValue("@RackID", cboRackID.Value)
        cmd.Parameters.AddWithValue("@ReleaseTime", txtReleaseTime.Text)
        cmd.Parameters.AddWithValue("@Controller_07", txtGlobalAnti.Text)
        cmd.ExecuteNonQuery()
        ' The network row is replaced whole: any Table01 row for this unit number is deleted, then
        ' a new one is inserted from the network boxes. Table01_02 and Table01_05 both get the
        ' main IP, and Table01_03 and Table01_04 are fixed at "0".
        cmd2 = New SqlCommand("DELETE FROM TABLE01 WHERE Table01_01='" & Format(txtUnitNo.Value, "0000") & "'", conn)
        cmd2.ExecuteNonQuery()
        strx = "INSERT INTO Table01(Table01_01,Table01_02,Table01_03,Table01_04,Table01_05,Table01_06,Table01_07,Table01_08,Table01_09,Table01_10,Table01_11,Table01_12,Table01_13,Table01_14)"
        strx &= "VALUES ('" & Format(txtUnitNo.Value, "0000") & "',"
        strx &= "'" & RepStr(txtIP.Text) & "',"
        strx &= "'" & "0" & "',"
        strx &= "'" & "0" & "',"
        strx &= "'" & RepStr(txtIP.Text) & "',"
        strx &= "'" & RepStr(txtNMac.Text) & "',"
        strx &= "'" & RepStr(txtNGateway.Text) & "',"
        strx &= "'" & RepStr(txtNSubNet.Text) & "',"
        strx &= "'" & RepStr(txtNDestIp.Text) & "',"
        strx &= "'" & RepStr(txtNDestTCP.Text) & "',"
        strx &= "'" & RepStr(txtNSrcIP.Text) & "',"
        strx &= "'" & RepStr(txtNSrcUDP.Text) & "',"
        strx &= "'" & RepStr(txtNInfoDestIP.Text) & "',"
        strx &= "'" & RepStr(txtNDeviceName.Text) & "')"
        cmd4 = New SqlCommand(strx, conn)
        cmd4.ExecuteNonQuery()
        ' After an edit, a tag rename is pushed to AccessNoTmptbl, FloorPlan, AlarmParameters and
        ' AlarmPoints by matching the old name held in Session("TagNameEdited"). None of these
        ' statements runs when the names are equal.
        If Session("DoorAction") = "Edit" Then
            If TxtTagName.Text <> Session("TagNameEdited") Then

                str5 = "UPDATE AccessNoTmptbl set "
                str5 &= "AccessControllerTmp = '" & RepStr(TxtTagName.Text) & "'"
                str5 &= " Where AccessControllerTmp='" & RepStr(Session("TagNameEdited")) & "'"
                str4 = "UPDATE FloorPlan set "
                str4 &= "TagName = '" & RepStr(TxtTagName.Text) & "'"
                str4 &= " Where TagName='" & RepStr(Session("TagNameEdited")) & "'"
                str2 = "UPDATE AlarmParameters set "
                str2 &= "Controller = '" & RepStr(TxtTagName.Text) & "'"
                str2 &= " Where Controller='" & RepStr(Session("TagNameEdited")) & "'"
                str3 = "UPDATE AlarmPoints set "
                str3 &= "Controller = '" & RepStr(TxtTagName.Text) & "'"
                str3 &= " Where Controller='" & RepStr(Session("TagNameEdited")) & "'"

                cmd4 = New SqlCommand(str5, conn)
                cmd4.ExecuteNonQuery()

                cmd4 = New SqlCommand(str4, conn)
                cmd4.ExecuteNonQuery()

                cmd2 = New SqlCommand(str2, conn)
                cmd2.ExecuteNonQuery()

                cmd2 = New SqlCommand(str3, conn)
                cmd2.ExecuteNonQuery()

            End If
            au = New Utility

            ' Each audited field is compared with the value ShowData kept under an rr key, and one
            ' entry is written per changed field. Apostrophes are removed from each message. If
            ' the rr keys are missing, ToString on Nothing throws.
            If TxtTagName.Text <> Session("rrTagName").ToString Then
                tmp = ""
                tmp = "(" & Session("rrTagName").ToString & ") " & "Controller Name Changed From " & Session("rrTagName").ToString & " to " & TxtTagName.Text
                au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Edit Door : " & tmp.Replace("'", ""))
            End If

            If txtIP.Text <> Session("rrIP").ToString Then
                tmp = ""
                tmp = "(" & Session("rrTagName").ToString & ") " & "IP Address Controller Changed From " & Session("rrIP").ToString & " to " & txtIP.Text
                au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Edit Door : " & tmp.Replace("'", ""))
            End If
            ' Times are compared as numbers, so a stored "05" and a form value of 5 count as
            ' unchanged.
            If txtOpenTime.Value <> Val(Session("rrOpenTime").ToString) Then
                tmp = ""
                tmp = "(" & Session("rrTagName").ToString & ") " & "Open Time Controller Changed From " & Session("rrOpenTime").ToString & " to " & txtOpenTime.Value
                au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Edit Door : " & tmp.Replace("'", ""))
            End If

            If txtReleaseTime.Value <> Val(Session("rrReleaseTime").ToString) Then
                tmp = ""
                tmp = "(" & Session("rrTagName").ToString & ") " & "Release Time Controller Changed From " & Session("rrReleaseTime").ToString & " to " & txtReleaseTime.Value
                au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Edit Door : " & tmp.Replace("'", ""))
            End If
            ' The check boxes are compared with the Boolean kept in the session, converted at run
            ' time for the comparison.
            If ChkAutoPinMode.Checked <> Session("rrAutoPinMode") Then
                tmp = ""
                tmp = "(" & Session("rrTagName").ToString & ") " & "Auto Pin Mode Controller Changed From " & Session("rrAutoPinMode") & " to " & ChkAutoPinMode.Checked
                au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Edit Door : " & tmp.Replace("'", ""))
            End If
            If ChkCardPinMode.Checked <> Session("rrCardPinMode") Then
                tmp = ""
                tmp = "(" & Session("rrTagName").ToString & ") " & "Card Pin Mode Controller Changed From " & Session("rrCardPinMode") & " to " & ChkCardPinMode.Checked
                au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Edit Door : " & tmp.Replace("'", ""))
            End If
            If ChkBuzzer.Checked <> Session("rrBuzzer") Then
                tmp = ""
                tmp = "(" & Session("rrTagName").ToString & ") " & "Buzzer Controller Changed From " & Session("rrBuzzer") & " to " & ChkBuzzer.Checked
                au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Edit Door : " & tmp.Replace("'", ""))
            End If

            If ChkFireAlarm.Checked <> Session("rrFireAlarm") Then
                tmp = ""
                tmp = "(" & Session("rrTagName").ToString & ") " & "Fire Alarm Mode Controller Changed From " & Session("rrFireAlarm") & " to " & ChkFireAlarm.Checked
                au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Edit Door : " & tmp.Replace("'", ""))
            End If
            If chkGuardTour.Checked <> Session("rrGuardTour") Then
                tmp = ""
                tmp = "(" & Session("rrTagName").ToString & ") " & "Guard Tour Mode Controller Changed From " & Session("rrGuardTour") & " to " & chkGuardTour.Checked
                au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Edit Door : " & tmp.Replace("'", ""))
            End If
            If chkAlarm.Checked <> Session("rrAlarm") Then
                tmp = ""
                tmp = "(" & Session("rrTagName").ToString & ") " & "Alarm Mode Controller Changed From " & Session("rrAlarm") & " to " & chkAlarm.Checked
                au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Edit Door : " & tmp.Replace("'", ""))
            End If
            If chkLCD.Checked <> Session("rrLCD") Then
                tmp = ""
                tmp = "(" & Session("rrTagName").ToString & ") " & "LCD Mode Controller Changed From " & Session("rrLCD") & " to " & chkLCD.Checked
                au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Edit Door : " & tmp.Replace("'", ""))
            End If
            If chkLift.Checked <> Session("rrLiftMode") Then
                tmp = ""
                tmp = "(" & Session("rrTagName").ToString & ") " & "Lift Mode Controller Changed From " & Session("rrLiftMode") & " to " & chkLift.Checked
                au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Door", "Door Controller Management", "Edit Door : " & tmp.Replace("'", ""))
            End If
            au = Nothing

        End If
        conn.Close()
        ' With DoorAction cleared, reloading this page after a save falls into the Case Else
        ' redirect in Page_Load.
        Session("DoorAction") = ""
        Session("DoorIP") = ""


        ' The confirm text comes from local resources. OK sends the user to the download page and
        ' Cancel goes back to the door list. Response.Write adds the script to the response.
        Dim strScript As String
        strScript = ""
        strScript = "<script>"
        strScript = strScript & "var answer = confirm('" & GetLocalResourceObject("String7").ToString() & "');"

        strScript = strScript & " if (answer){"
        strScript = strScript & "   window.location = '../Download/Download.aspx?DA=DDP';"
        strScript = strScript & " }"
        strScript = strScript & " else{"
        strScript = strScript & "   window.location = 'MainDoor.aspx';"
        strScript = strScript & " }"

        strScript = strScript & "</script>"


        Response.Write(strScript)
    End Sub
    ''' <summary>
    ''' Returns True when a controller row already has this IP together with this door ID. The same
    ''' IP with a different door ID does not count. Nothing arguments become "" through
    ''' concatenation.
    ''' </summary>
    Protected Function CheckIP(ByVal ip As String, ByVal doorid As String) As Boolean


        '//Objective : Check whether the IP Address is already existed
        '//Return : True or False
        Dim RecFound As Boolean = True
        Dim myReader As SqlDataReader
        Dim cmd As SqlCommand
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select Controller_01 from Controller WHERE Controller_01=@ip AND Controller_02=@doorid", conn)
        cmd.Parameters.AddWithValue("@ip", ip & "")
        cmd.Parameters.AddWithValue("@doorid", doorid & "")
        myReader = cmd.ExecuteReader()
        If myReader.Read() Then
            RecFound = True
        Else
            RecFound = False
        End If
        myReader.Close()
        conn.Close()
        Return RecFound
    End Function

    ''' <summary>
    ''' Returns True when a controller whose IP differs from Session("DoorIP") already uses this
    ''' unit number. A row with the session IP is ignored. With DoorIP "A", a row ("B", "0013")
    ''' makes "0013" taken, while ("A", "0013") does not.
    ''' </summary>
    Protected Function CheckUnitNo(ByVal UnitNo As String) As Boolean


        '//Objective : Check whether the Unit No is already existed
        '//Return : True or False

        Dim RecFound As Boolean = True
        Dim cmd As SqlCommand
        Dim myReader As SqlDataReader
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn.Open()
        cmd = New SqlCommand("Select UnitNo from Controller WHERE Controller_01<>@ip AND UnitNo=@UnitNo", conn)
        cmd.Parameters.AddWithValue("@ip", Session("DoorIP") & "")
        cmd.Parameters.AddWithValue("@UnitNo", UnitNo)
        myReader = cmd.ExecuteReader()
        If myReader.Read() Then
            If myReader("UnitNo").ToString() = UnitNo Then
                RecFound = True
            Else
                RecFound = False
            End If
        Else
            RecFound = False
        End If
        myReader.Close()
        conn.Close()
        Return RecFound
    End Function

    ''' <summary>
    ''' Returns True when any controller already has exactly this tag name.
    ''' </summary>
    Protected Function CheckTag(ByVal TagNAme As String) As Boolean


        '//Objective : Check whether the Tag Name is already existed
        '//Return : True or False

        Dim RecFound As Boolean = True
        Dim cmd As SqlCommand
        Dim myReader As SqlDataReader
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        conn.Open()
        cmd = New SqlCommand("Select * from Controller WHERE TagName=@TagName", conn)
        cmd.Parameters.AddWithValue("@TagName", TagNAme & "")
        myReader = cmd.ExecuteReader()
        If myReader.Read() Then
            RecFound = True
        Else
            RecFound = False
        End If
        myReader.Close()
        conn.Close()
        Return RecFound
    End Function

    ''' <summary>
    ''' Proposes the next unit number as the stored maximum plus one. MAX over an empty table
    ''' returns a single NULL row, which ToString turns into "", so Val gives 0 and the result is
    ''' "1". If the column holds text, the four-digit padding used when saving keeps MAX in numeric
    ''' order, e.g. "0009" below "0010".
    ''' </summary>
    Protected Function GetNextUnitNo() As String
        Dim cmd As SqlCommand
        Dim myReader As SqlDataReader
        Dim conn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))

        conn.Open()
        cmd = New SqlCommand("Select Max(UnitNo) from Controller", conn)
        myReader = cmd.ExecuteReader()
        Dim Ret As String = "0"
        If myReader.Read() Then
            ' Ret is a String, so the sum is converted back to text: "0012" gives 13, stored as
            ' "13".
            Ret = Val(myReader(0).ToString()) + 1
        End If
        myReader.Close()
        conn.Close()
        Return Ret
    End Function

    ''' <summary>
    ''' Cancel clears the mode and IP, so a later visit without a new selection is redirected home
    ''' by Page_Load.
    ''' </summary>
    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Session("DoorAction") = ""
        Session("DoorIP") = ""
        Response.Redirect("MainDoor.aspx")
    End Sub
    ''' <summary>
    ''' Refresh queries the IP currently typed in the network IP box rather than the session IP, and
    ''' the door ID from the main form.
    ''' </summary>
    Protected Sub btnRefreshNetworkConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefreshNetworkConfig.Click
        LoadFromController(txtNIP.Text, txtDoorID.Value.ToString())
    End Sub

    ''' <summary>
    ''' Pushes the network boxes to the device by broadcast, picking the target by the MAC held in
    ''' Session("DoorMac") rather than by IP. Required fields are checked first, in a fixed order,
    ''' and stop at the first empty one.
    ''' </summary>
    Protected Sub btnUpdateNetworkConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdateNetworkConfig.Click
        If txtNDeviceName.Text = "" Then
            lblNote.Text = "Invalid Device Name ."
            SetFocus(txtNDeviceName)
            Exit Sub
        End If
        If txtNIP.Text = "" Then
            lblNote.Text = "Invalid IP Address ."
            SetFocus(txtNIP)
            Exit Sub
        End If
        If txtNGateway.Text = "" Then
            lblNote.Text = "Invalid Gateway Address ."
            SetFocus(txtNGateway)
            Exit Sub
        End If
        If txtNSubNet.Text = "" Then
            lblNote.Text = "Invalid Subnet Mask Address ."
            SetFocus(txtNSubNet)
            Exit Sub
        End If

        If txtNDestIp.Text = "" Then
            lblNote.Text = "Invalid Destination Server Address ."
            SetFocus(txtNDestIp)
            Exit Sub
        End If

        If txtNDestTCP.Text = "" Then
            lblNote.Text = "Invalid TCP Communication Port."
            SetFocus(txtNDestIp)
            Exit Sub
        End If

        Try


            Dim FalcoCommandClient As FalcoCommandClient
            Dim ReterrorMsg As String
            Dim retx As Integer
            Dim outmsg As String = ""
            Dim NewNetworkParam As NetworkParameterStruct

            Dim u As New Utility
            u.UseSDK()
            ' The struct is filled field by field from the network boxes, including the source IP,
            ' info destination and info port boxes, which have no required-field check above.
            NewNetworkParam.IP = txtNIP.Text
            NewNetworkParam.MAC = txtNMac.Text
            NewNetworkParam.GateWayIP = txtNGateway.Text
            NewNetworkParam.NetMask = txtNSubNet.Text
            NewNetworkParam.DestIP = txtNDestIp.Text
            NewNetworkParam.DestTCPPort = txtNDestTCP.Text
            NewNetworkParam.SrcIP = txtNSrcIP.Text
            NewNetworkParam.SrcUDPPort = txtNSrcUDP.Text
            NewNetworkParam.InfoDestIP = txtNInfoDestIP.Text
            NewNetworkParam.InfoDestPort = txtNInfoDestPort.Text
            NewNetworkParam.DeviceName = txtNDeviceName.Text
            NewNetworkParam.Password = "DEVICE_PASSWORD"

            FalcoCommandClient = New FalcoCommandClient
            retx = FalcoCommandClient.FalcoSetNetworkParameterWithMAC("255.255.255.255", Session("DoorMac"), NewNetworkParam, ReterrorMsg)
            ' A result of 0 means success. The new MAC is then stored in the session, so a second
            ' update addresses the device by its new MAC.
            If retx = 0 Then
                Session("DoorMac") = txtNMac.Text
                outmsg = "Network parameter successfull updated."
                ' Only differing values are copied, keeping the main IP and MAC boxes in step with
                ' the device. They reach the database only when Save is pressed.
                If txtNIP.Text <> txtIP.Text Then
                    txtIP.Text = txtNIP.Text
                End If
                If txtNMac.Text <> txtMac.Text Then
                    txtMac.Text = txtNMac.Text
                End If


            Else
                outmsg = "Fail to update Network parameter."
            End If
            u.ReleaseSDK()
            u = Nothing
            Marshal.ReleaseComObject((FalcoCommandClient))

            Dim strScript As String
            strScript = ""
            strScript = "<script>"
            ' The outcome is reported with a browser alert written straight into the response.
            strScript = strScript & "alert('" & outmsg & "');"

            strScript = strScript & "</script>"
            Response.Write(strScript)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a quoted SQL literal, e.g. Door's
    ''' becomes Door''s. A Nothing argument throws.
    ''' </summary>
    Function RepStr(ByVal text As String) As String
        Return text.Replace("'", "''")
    End Function
End Class
