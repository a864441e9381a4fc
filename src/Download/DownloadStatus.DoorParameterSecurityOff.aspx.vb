' Pushes settings to each door controller listed in the session. Each of the three routines walks
' the rows of Session("DController") and first checks that the controller answers a date/time
' request on port 2003. It then either sends door parameters built from the matching Controller
' database row or sends a security mode of 0. Every handled door adds one Log/Status row to a
' DataTable, which is stored in Session("DResult") only after the loop finishes, and sent commands
' are also written to the audit trail through Utility. The FalcoCommandClient COM object is
' released in a Finally block, and the two door-parameter routines call GetFacilityCode before
' reading FCode1 to FCode4 and BoolFCode.
Imports DevExpress.Web.ASPxGridView
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports TorteRix
Imports System.Configuration
Imports System.Threading
Imports NetFalcoLibrary.NetFalco
Imports System.Runtime.InteropServices


Partial Public Class DownloadStatus
	Inherits System.Web.UI.Page
	

	#Region "Download"

#Region "I/O Function"

	''' <summary>
	''' Builds one nDoorParameterExt per reachable door and sends it through a new NetFalco object;
	''' FalcoClient is used here only for the reachability probe. A door whose TagName matches no
	''' Controller row adds no log row at all.
	''' </summary>
	Protected Sub DownloadDoorParameter64()
		' Called once before the loop, and FCode1 to FCode4 and BoolFCode are then read for every
		' door, so all doors in one run get the same values.
		Call GetFacilityCode()
		Dim FalcoClient As FalcoCommandClient
		Dim oLogRow As DataRow
		Dim oTmpDT As DataTable
		' Collects one row per door; it reaches the session only at the end of the method.
		Dim oResult As New DataTable("DResult")
		oResult.Columns.Add("Log", GetType(String))
		oResult.Columns.Add("Status", GetType(String))
		FalcoClient = New FalcoCommandClient
		Try
		Dim iResult As Integer = 0
		Dim bConnectStatus As Boolean = False
		Dim ErrMsg As String = ""


		' Expects a DataTable with IP, TagName and DOORID columns; if the session holds Nothing,
		' Rows throws inside the Try, the COM client is still released, and Session("DResult") is
		' left as it was.
		oTmpDT = Session("DController")
		For i As Integer = 0 To oTmpDT.Rows.Count - 1
			Dim sIPv4 As String
			Dim sTagname As String
			Dim dtCurTime As DateTimeStruct
			sIPv4 = oTmpDT.Rows(i)("IP")
			sTagname = oTmpDT.Rows(i)("TagName")
			Try
				' Progress text is cosmetic, so a failing lookup (a missing resource makes
				' ToString throw on Nothing) is swallowed instead of ending the run; the later
				' resource lookups have no such guard.
				progress = GetLocalResourceObject("String90").ToString() & " : " & sTagname & "(" & sIPv4 & ")"
			Catch ex As Exception
			End Try
			' Serves only as a reachability probe: the returned time in dtCurTime is never read,
			' and any nonzero code counts as unreachable.
			iResult = FalcoClient.FalcoGetDateTime(sIPv4, 2003, Val(oTmpDT.Rows(i)("DOORID")), dtCurTime, ErrMsg)
			If iResult <> 0 Then
				bConnectStatus = False
			Else
				bConnectStatus = True
			End If

			If bConnectStatus = True Then

				Dim NetFalco As NetFalcoLibrary.NetFalco
				Dim ErrorMessage As String = ""
				Dim DoorParam_64 As NetFalcoLibrary.NetFalco.nDoorParameterExt
				DoorParam_64 = New NetFalcoLibrary.NetFalco.nDoorParameterExt(10)
				'1 = CnP, 2 = AutoPin, 4 = CardLockOut, 8 = EX3, 16 = Antipassback, 
				'32 = Timed Antipass, 64 = DualCard Mode, 128 = ReportMode,256 = CncpDoor, 
				'512 = APdoor, 1024 = RelLock, 2048=ByPass
				Dim cPinMode As Integer = 0
				Dim cautopin As Integer = 0
				Dim cLockOut As Integer = 0
				Dim cEx3 As Integer = 0
				Dim cAntiPass As Integer = 0
				Dim cTmdAntiPass As Integer = 0
				Dim cDualCardMode As Integer = 0
				Dim cReportMode As Integer = 0
				Dim cModeTot As Integer = 0
				Dim Mode2 As Integer = 0
				Dim cEReader As Integer = 0
				Dim cCRTExit As Integer = 0
				Dim DoorFcode As Integer = 0
				Dim LockRelOnline As Integer = 0
				Dim cEReader2 As Integer = 0
				Dim ByPass As Integer = 0
				Dim Controller_04 As Integer = 0
				Dim sCnx As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
				Dim sCmd As SqlCommand
				Dim dReader As SqlDataReader


				' Open is outside the Try, so a failed open skips the Finally below and propagates
				' out of the loop, ending the whole run.
				sCnx.Open()
				Try
				sCmd = New SqlCommand("Select * from Controller WHere TagName = @TagName", sCnx)
				sCmd.Parameters.AddWithValue("@TagName", sTagname)
				dReader = sCmd.ExecuteReader()
				If dReader.Read() Then
					' IIf takes a Boolean, so the CardPinMode, AutoPin, CardLockOut and
					' DualCardMode text is converted implicitly and must read like "True", "False"
					' or a number; empty or other text throws InvalidCastException.
					cPinMode = IIf(dReader("CardPinMode").ToString(), 1, 0)
					cautopin = IIf(dReader("AutoPin").ToString(), 2, 0)
					cLockOut = IIf(dReader("CardLockOut").ToString(), 4, 0)
					Controller_04 = IIf(Val(dReader("Controller_04").ToString()) = 1, 8, 0)
					cAntiPass = IIf(Val(dReader("AntiPBTZ").ToString()) <> 0, 16, 0)
					cTmdAntiPass = IIf(Val(dReader("Controller_03").ToString()) >= 1, 32, 0)
					cDualCardMode = IIf(dReader("DualCardMode").ToString(), 64, 0)
					cReportMode = IIf(Val(dReader("ReportMode").ToString()) <> 0, 128, 0)
					' The bit values are distinct, so the sum acts as a bitwise Or. Example:
					' CardPinMode True, AntiPBTZ 3, ReportMode 1 and every other flag off give 1 +
					' 16 + 128 = 145.
					cModeTot = cPinMode + cReportMode + cTmdAntiPass + cAntiPass + cautopin + cDualCardMode + cLockOut + Controller_04
					cEx3 = IIf(Val(dReader("Controller_12").ToString()) = 1, 1, 0) '+1=Exit Reader
					LockRelOnline = IIf(BoolFCode <> 0, 4, 0) 'Lock Rel Online Status
					' Of the seven terms only cEx3 and LockRelOnline can become nonzero; the
					' others keep their initial 0. Example: Controller_12 = 1 and a nonzero
					' BoolFCode give Mode2 = 1 + 4 = 5.
					Mode2 = cEx3 + cEReader2 + LockRelOnline + cEReader + cCRTExit + ByPass + DoorFcode
					DoorParam_64.Mode = cModeTot
					DoorParam_64.Mode2 = Mode2
					DoorParam_64.DoorOpenTime = Val(dReader("OpenTime").ToString())
					DoorParam_64.LockRelTime = Val(dReader("ReleaseTime").ToString())
					If Val(dReader("RelTZ").ToString()) > 0 Then
						DoorParam_64.LockRel_Tz = Val(dReader("RelTZ").ToString())
					Else
						DoorParam_64.LockRel_Tz = Val(dReader("RelTZ").ToString())
					End If
					' Buzzer text is converted to Boolean the same way as the mode flags; when
					' true, 128 is added to the release time zone, so RelTZ 5 with Buzzer True
					' sends 133.
					If dReader("Buzzer").ToString() Then
						DoorParam_64.LockRel_Tz = Val(dReader("RelTZ").ToString()) + 128
					End If
					DoorParam_64.ICPTz = Val(dReader("CardPinInTZ").ToString())
					DoorParam_64.OCPTz = Val(dReader("CardPinOutTZ").ToString())
					DoorParam_64.Antipass_Tz = Val(dReader("AntiPBTZ").ToString()) 'Fixing 64bit Antipass
					DoorParam_64.ExitButton_Tz = Val(dReader("PushButtonTZ").ToString())
					DoorParam_64.InDualCard_Tz = Val(dReader("DualCardInTZ").ToString())
					DoorParam_64.OutDualCard_Tz = Val(dReader("DualCardOutTZ").ToString())
					DoorParam_64.GAPGin = Val(dReader("Controller_07").ToString())
					' These four values come from page state rather than from the Controller row.
					DoorParam_64.Fcode1 = FCode1 'Facility Code
					DoorParam_64.Fcode2 = FCode2
					DoorParam_64.Fcode3 = FCode3
					DoorParam_64.Fcode4 = FCode4
					DoorParam_64.FireGID = Val(dReader("Controller_13").ToString())
					DoorParam_64.OutputOffset = Val(dReader("RackOutputControl").ToString()) 'Output Offset
					DoorParam_64.RackID = Val(dReader("RackID").ToString())
					' A fresh NetFalco is built for each door with the argument 2113 and disposed
					' straight after the single send.
					NetFalco = New NetFalcoLibrary.NetFalco(2113)
					iResult = NetFalco.JSetDoorParameterExt(sIPv4, Val(oTmpDT.Rows(i)("DOORID")), DoorParam_64, ErrorMessage)
					NetFalco.Dispose()
					NetFalco = Nothing
					' Either branch adds one row and writes that row's Log text to the audit trail
					' under "Download\Door"; only the library's return code chooses between them.
					If iResult <> 0 Then
						oLogRow = oResult.NewRow
						oLogRow("Log") = GetLocalResourceObject("String45").ToString() & sTagname
						oLogRow("Status") = GetLocalResourceObject("String8").ToString()
						oResult.Rows.Add(oLogRow)
						Dim S_Download As New Utility
						' Session("Username") must be set, because ToString on a missing value
						' throws and ends the run.
						S_Download.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Door", "Download Utility", oLogRow("Log").ToString())
						S_Download = Nothing
					Else
						oLogRow = oResult.NewRow
						oLogRow("Log") = GetLocalResourceObject("String44").ToString() & sTagname
						oLogRow("Status") = GetLocalResourceObject("String6").ToString()
						oResult.Rows.Add(oLogRow)
						Dim S_Download As New Utility
						S_Download.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Door", "Download Utility", oLogRow("Log").ToString())
						S_Download = Nothing
					End If

				End If

				Finally
				' dReader is still Nothing when ExecuteReader throws, hence the check; closing
				' here also covers the path where no Controller row matched.
				If dReader IsNot Nothing Then dReader.Close()
				sCnx.Close()
				End Try

			Else
				'Log Connectivity
				oLogRow = oResult.NewRow
				' Unreachable doors get a timestamped row but no audit-trail entry.
				oLogRow("Log") = GetLocalResourceObject("String9").ToString() & sTagname & " <<" & DateTime.Now.ToString() & ">>"
				oLogRow("Status") = GetLocalResourceObject("String6").ToString()
				oResult.Rows.Add(oLogRow)
			End If

		Next

		Finally
		' Runs even when a door throws; in that case the exception leaves the method and the
		' session assignment below is skipped.
		Marshal.ReleaseComObject(FalcoClient)
		End Try
		' Written once, after every door has been handled, so the table always covers the complete
		' run.
		Session("DResult") = oResult

	End Sub

	''' <summary>
	''' Same flow as DownloadDoorParameter64, but it sends TorteRix's
	''' DoorParameterStruct through FalcoClient. This struct also carries the facility code bytes
	''' and ten auto PIN slots.
	''' </summary>
	Protected Sub DownloadDoorParameter()
		' FCode1 to FCode4 fill bytes 1 to 4 of the facility code array below, and BoolFCode feeds
		' Mode2.
		Call GetFacilityCode()
		Dim FalcoClient As FalcoCommandClient
		Dim oLogRow As DataRow
		Dim oTmpDT As DataTable
		Dim oResult As New DataTable("DResult")
		oResult.Columns.Add("Log", GetType(String))
		oResult.Columns.Add("Status", GetType(String))
		FalcoClient = New FalcoCommandClient
		Try
		Dim iResult As Integer = 0
		Dim bConnectStatus As Boolean = False
		Dim ErrMsg As String = ""


		oTmpDT = Session("DController")
		For i As Integer = 0 To oTmpDT.Rows.Count - 1
			Dim sIPv4 As String
			Dim sTagname As String
			Dim dtCurTime As DateTimeStruct
			sIPv4 = oTmpDT.Rows(i)("IP")
			sTagname = oTmpDT.Rows(i)("TagName")
			Try
				progress = GetLocalResourceObject("String90").ToString() & " : " & sTagname & "(" & sIPv4 & ")"
			Catch ex As Exception
			End Try
			' Unlike the 64 variant, FalcoClient both probes and sends in this routine, both times
			' on port 2003.
			iResult = FalcoClient.FalcoGetDateTime(sIPv4, 2003, Val(oTmpDT.Rows(i)("DOORID")), dtCurTime, ErrMsg)
			If iResult <> 0 Then
				bConnectStatus = False
			Else
				bConnectStatus = True
			End If

			If bConnectStatus = True Then

				Dim DoorParam As TorteRix.DoorParameterStruct
				'1 = CnP, 2 = AutoPin, 4 = CardLockOut, 8 = EX3, 16 = Antipassback, 
				'32 = Timed Antipass, 64 = DualCard Mode, 128 = ReportMode,256 = CncpDoor, 
				'512 = APdoor, 1024 = RelLock, 2048=ByPass
				Dim cPinMode As Integer = 0
				Dim cautopin As Integer = 0
				Dim cLockOut As Integer = 0
				Dim cEx3 As Integer = 0
				Dim cAntiPass As Integer = 0
				Dim cTmdAntiPass As Integer = 0
				Dim cDualCardMode As Integer = 0
				Dim cReportMode As Integer = 0
				Dim cModeTot As Integer = 0
				Dim Mode2 As Integer = 0
				Dim cEReader As Integer = 0
				Dim cCRTExit As Integer = 0
				Dim DoorFcode As Integer = 0
				Dim LockRelOnline As Integer = 0
				Dim cEReader2 As Integer = 0
				Dim ByPass As Integer = 0
				Dim Controller_04 As Integer = 0
				Dim sCnx As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
				Dim sCmd As SqlCommand
				Dim dReader As SqlDataReader
				Dim ErrorMessage As String = ""

				sCnx.Open()
				Try
				sCmd = New SqlCommand("Select * from Controller WHere TagName = @TagName", sCnx)
				sCmd.Parameters.AddWithValue("@TagName", sTagname)
				dReader = sCmd.ExecuteReader()
				If dReader.Read() Then
					cPinMode = IIf(dReader("CardPinMode").ToString(), 1, 0)
					cautopin = IIf(dReader("AutoPin").ToString(), 2, 0)
					cLockOut = IIf(dReader("CardLockOut").ToString(), 4, 0)
					Controller_04 = IIf(Val(dReader("Controller_04").ToString()) = 1, 8, 0)
					cAntiPass = IIf(Val(dReader("AntiPBTZ").ToString()) <> 0, 16, 0)
					cTmdAntiPass = IIf(Val(dReader("Controller_03").ToString()) >= 1, 32, 0)
					cDualCardMode = IIf(dReader("DualCardMode").ToString(), 64, 0)
					cReportMode = IIf(Val(dReader("ReportMode").ToString()) <> 0, 128, 0)
					' Same bit layout as in DownloadDoorParameter64; for example, AutoPin True and
					' CardLockOut True alone give 2 + 4 = 6.
					cModeTot = cPinMode + cReportMode + cTmdAntiPass + cAntiPass + cautopin + cDualCardMode + cLockOut + Controller_04
					cEx3 = IIf(Val(dReader("Controller_12").ToString()) = 1, 1, 0) '+1=Exit Reader
					LockRelOnline = IIf(BoolFCode <> 0, 4, 0) 'Lock Rel Online Status
					' Only cEx3 and LockRelOnline can be nonzero, so Mode2 is one of 0, 1, 4 or 5.
					Mode2 = cEx3 + cEReader2 + LockRelOnline + cEReader + cCRTExit + ByPass + DoorFcode

					DoorParam.Mode = cModeTot
					DoorParam.Mode2 = Mode2
					DoorParam.DoorOpenTime = Val(dReader("OpenTime").ToString())
					DoorParam.LockRelTime = Val(dReader("ReleaseTime").ToString())
					If Val(dReader("RelTZ").ToString()) > 0 Then
						DoorParam.LockRel_Tz = Val(dReader("RelTZ").ToString())
					Else
						DoorParam.LockRel_Tz = Val(dReader("RelTZ").ToString())
					End If
					' As above, a true Buzzer adds 128 to RelTZ, so RelTZ 0 with Buzzer True sends
					' 128.
					If dReader("Buzzer").ToString() Then
						DoorParam.LockRel_Tz = Val(dReader("RelTZ").ToString()) + 128
					End If
					DoorParam.InCnP_Tz = Val(dReader("CardPinInTZ").ToString())
					DoorParam.OutCnP_Tz = Val(dReader("CardPinOutTZ").ToString())
					DoorParam.Antipass_Tz = Val(dReader("AntiPBTZ").ToString())
					DoorParam.ExitButton_Tz = Val(dReader("PushButtonTZ").ToString())
					DoorParam.InDualCard_Tz = Val(dReader("DualCardInTZ").ToString())
					DoorParam.OutDualCard_Tz = Val(dReader("DualCardOutTZ").ToString())
                    DoorParam.GlobalAntipass_Tz = Val(dReader("Controller_07").ToString())
                    ' An upper bound of 4 gives five bytes: the group id from Controller_13, then
                    ' the four facility codes. Converting a value outside 0 to 255 into a Byte
                    ' throws OverflowException, and fractional values are rounded.
                    Dim arrFacilityCode(4) As Byte
                    arrFacilityCode(0) = Val(dReader("Controller_13").ToString()) 'GID
                    arrFacilityCode(1) = FCode1
                    arrFacilityCode(2) = FCode2
                    arrFacilityCode(3) = FCode3
                    arrFacilityCode(4) = FCode4

					DoorParam.FacilityCode = arrFacilityCode
					'Auto Pin Number & Timezone
					Dim AutoPinArray(9) As AutoPinTimezoneStruct
					' Slot n takes 2 characters of UnitPinNoTZ starting at 2n and 4 characters of
					' UnitPinNo starting at 4n, so slot 3 reads time zone characters 6–7 and PIN
					' characters 12–15. UnitPinNoTZ needs at least 20 characters and UnitPinNo at
					' least 40, or Substring throws ArgumentOutOfRangeException.
					AutoPinArray(0).AutoPin_TZ = dReader("UnitPinNoTZ").ToString().Substring(0, 2)
					AutoPinArray(0).AutoPinNo = dReader("UnitPinNo").ToString().Substring(0, 4)
					AutoPinArray(1).AutoPin_TZ = dReader("UnitPinNoTZ").ToString().Substring(2, 2)
					AutoPinArray(1).AutoPinNo = dReader("UnitPinNo").ToString().Substring(4, 4)
					AutoPinArray(2).AutoPin_TZ = dReader("UnitPinNoTZ").ToString().Substring(4, 2)
					AutoPinArray(2).AutoPinNo = dReader("UnitPinNo").ToString().Substring(8, 4)
					AutoPinArray(3).AutoPin_TZ = dReader("UnitPinNoTZ").ToString().Substring(6, 2)
					AutoPinArray(3).AutoPinNo = dReader("UnitPinNo").ToString().Substring(12, 4)
					AutoPinArray(4).AutoPin_TZ = dReader("UnitPinNoTZ").ToString().Substring(8, 2)
					AutoPinArray(4).AutoPinNo = dReader("UnitPinNo").ToString().Substring(16, 4)
					AutoPinArray(5).AutoPin_TZ = dReader("UnitPinNoTZ").ToString().Substring(10, 2)
					AutoPinArray(5).AutoPinNo = dReader("UnitPinNo").ToString().Substring(20, 4)
					AutoPinArray(6).AutoPin_TZ = dReader("UnitPinNoTZ").ToString().Substring(12, 2)
					AutoPinArray(6).AutoPinNo = dReader("UnitPinNo").ToString().Substring(24, 4)
					AutoPinArray(7).AutoPin_TZ = dReader("UnitPinNoTZ").ToString().Substring(14, 2)
					AutoPinArray(7).AutoPinNo = dReader("UnitPinNo").ToString().Substring(28, 4)
					AutoPinArray(8).AutoPin_TZ = dReader("UnitPinNoTZ").ToString().Substring(16, 2)
					AutoPinArray(8).AutoPinNo = dReader("UnitPinNo").ToString().Substring(32, 4)
					AutoPinArray(9).AutoPin_TZ = dReader("UnitPinNoTZ").ToString().Substring(18, 2)
					AutoPinArray(9).AutoPinNo = dReader("UnitPinNo").ToString().Substring(36, 4)
					' The struct is filled completely before this one send; nothing is sent for a
					' door until every field and all ten slots are set.
					DoorParam.AutoPin = AutoPinArray
					' To resolve false alert problem
					iResult = FalcoClient.FalcoSetDoorParameter(sIPv4, 2003, Val(oTmpDT.Rows(i)("DOORID")), DoorParam, ErrorMessage)
					' Only door 1 is retried: after a failed send the request thread sleeps 30
					' seconds and sends the same struct once more, and the second result alone
					' decides the log row.
					If Val(oTmpDT.Rows(i)("DOORID")) = 1 Then
						'If Error then
						If iResult <> 0 Then
							Thread.Sleep(30000)
							iResult = FalcoClient.FalcoSetDoorParameter(sIPv4, 2003, Val(oTmpDT.Rows(i)("DOORID")), DoorParam, ErrorMessage)
						End If
					End If

					' Whichever branch runs, the row's Log text also goes to the audit trail under
					' "Download\Door".
					If iResult = 0 Then
						'successfully executed
						oLogRow = oResult.NewRow
						oLogRow("Log") = GetLocalResourceObject("String45").ToString() & sTagname
						oLogRow("Status") = GetLocalResourceObject("String8").ToString()
						oResult.Rows.Add(oLogRow)
						Dim S_Download As New Utility
						S_Download.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Door", "Download Utility", oLogRow("Log").ToString())
						S_Download = Nothing
					Else
						'if the cmmd execution fail
						oLogRow = oResult.NewRow
						oLogRow("Log") = GetLocalResourceObject("String44").ToString() & sTagname
						oLogRow("Status") = GetLocalResourceObject("String6").ToString()
						oResult.Rows.Add(oLogRow)
						Dim S_Download As New Utility
						S_Download.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Door", "Download Utility", oLogRow("Log").ToString())
						S_Download = Nothing
					End If

				End If

				Finally
				' Same cleanup as in DownloadDoorParameter64: the reader may be Nothing if the
				' query threw.
				If dReader IsNot Nothing Then dReader.Close()
				sCnx.Close()
				End Try

			Else
				'Log Connectivity
				oLogRow = oResult.NewRow
				' A failed probe produces a timestamped row without an audit entry, and no
				' database work is done for that door.
				oLogRow("Log") = GetLocalResourceObject("String9").ToString() & sTagname & " <<" & DateTime.Now.ToString() & ">>"
				oLogRow("Status") = GetLocalResourceObject("String6").ToString()
				oResult.Rows.Add(oLogRow)
			End If

		Next

		Finally
		' Releases the COM client whether the loop ended normally or by an exception.
		Marshal.ReleaseComObject(FalcoClient)
		End Try
		' Reached only when no door threw, so a partial run leaves the previous result in the
		' session.
		Session("DResult") = oResult

	End Sub

	''' <summary>
	''' DownloadSecurityMode controller
	''' </summary>
	Protected Sub DownloadSecurityOff()
		' Needs neither GetFacilityCode nor the database: each reachable door gets the probe and
		' one FalcoSetSecurityMode call.
		Dim FalcoClient As FalcoCommandClient
		Dim oLogRow As DataRow
		Dim oTmpDT As DataTable
		Dim oResult As New DataTable("DResult")
		oResult.Columns.Add("Log", GetType(String))
		oResult.Columns.Add("Status", GetType(String))
		FalcoClient = New FalcoCommandClient
		Try
		Dim iResult As Integer = 0
		Dim bConnectStatus As Boolean = False
		Dim ErrMsg As String = ""


		oTmpDT = Session("DController")
		For i As Integer = 0 To oTmpDT.Rows.Count - 1
			Dim sIPv4 As String
			Dim sTagname As String
			Dim dtCurTime As DateTimeStruct
			sIPv4 = oTmpDT.Rows(i)("IP")
			sTagname = oTmpDT.Rows(i)("TagName")
			Try
				progress = GetLocalResourceObject("String90").ToString() & " : " & sTagname & "(" & sIPv4 & ")"
			Catch ex As Exception
			End Try
			iResult = FalcoClient.FalcoGetDateTime(sIPv4, 2003, Val(oTmpDT.Rows(i)("DOORID")), dtCurTime, ErrMsg)
			If iResult <> 0 Then
				bConnectStatus = False
			Else
				bConnectStatus = True
			End If

			If bConnectStatus = True Then
				Dim lAR As Integer = 0
				' The port is passed as the string "2003" here, while the probe passes the number
				' 2003; the literal 0 is sent for every door.
				lAR = FalcoClient.FalcoSetSecurityMode(sIPv4, "2003", Val(oTmpDT.Rows(i)("DOORID")), 0, ErrMsg) 'fixed to 2003 port

				' A nonzero code logs String46 and a zero code logs String47, and both go to the
				' audit trail under "Download\Security Off".
				If lAR <> 0 Then
					'if the cmmd execution fail
					oLogRow = oResult.NewRow
					oLogRow("Log") = GetLocalResourceObject("String46").ToString() & sTagname
					oLogRow("Status") = GetLocalResourceObject("String6").ToString()
					oResult.Rows.Add(oLogRow)
					Dim S_Download As New Utility
					S_Download.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Security Off", "Download Utility", oLogRow("Log").ToString())
					S_Download = Nothing
				Else
					'successfully executed
					oLogRow = oResult.NewRow
					oLogRow("Log") = GetLocalResourceObject("String47").ToString() & sTagname
					oLogRow("Status") = GetLocalResourceObject("String8").ToString()
					oResult.Rows.Add(oLogRow)
					Dim S_Download As New Utility
					S_Download.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Security Off", "Download Utility", oLogRow("Log").ToString())
					S_Download = Nothing
				End If

			Else
				'Log Connectivity
				oLogRow = oResult.NewRow
				' Unreachable controllers are logged with a timestamp but skip the audit trail.
				oLogRow("Log") = GetLocalResourceObject("String9").ToString() & sTagname & " <<" & DateTime.Now.ToString() & ">>"
				oLogRow("Status") = GetLocalResourceObject("String6").ToString()
				oResult.Rows.Add(oLogRow)
			End If

		Next

		Finally
		' Runs even if a row throws, such as when IP or TagName is DBNull.
		Marshal.ReleaseComObject(FalcoClient)
		End Try
		' As in the other routines, this assignment is skipped if any door threw.
		Session("DResult") = oResult

	End Sub

#End Region

#End Region

End Class
