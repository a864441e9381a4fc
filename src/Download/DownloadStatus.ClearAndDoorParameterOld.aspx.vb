' Sends maintenance commands and door settings to the access controllers listed in
' Session("DController"), and records one outcome row per attempt. Both methods walk that table in
' order. Each controller is first probed with FalcoGetDateTime, and the real command is sent only
' when the probe returns 0. Unreachable controllers get a failure row stamped with the current
' time. ClearCommand picks a single clear or reset call by a short code, while
' DownloadDoorParameter64Old loads the controller's row from the Controller database table and
' packs it into a DoorParameterStruct64. The collected Log/Status table replaces
' Session("DResult") at the end, and selected outcomes are also written through
' Utility.AuditTrial.
Imports System.Threading

Imports NetFalcoLibrary
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports System.Security
Imports System.Security.Cryptography


Imports TorteRix
Imports System.Drawing
Imports DevExpress.Web.ASPxGridView
Imports System.Web.SessionState
Imports DevExpress.Web.ASPxEditors

Partial Public Class DownloadStatus
    Inherits System.Web.UI.Page

#Region "Falco Download Function"


#Region "Command"



    ''' <summary>
    ''' Runs the clear or reset operation chosen by cmd against every controller in
    ''' Session("DController"), then stores the results in Session("DResult"). A cmd that matches no
    ''' Case, or one of the empty cases, leaves reachable controllers without a result row, so the
    ''' table can hold fewer rows than there are controllers.
    ''' </summary>
    Protected Sub ClearCommand(ByVal cmd As String)


        ' Log holds a localized message followed by the controller's tag name, and Status holds
        ' localized outcome text from String8 or String6; the two-column shape is the same in both
        ' methods of this file.
        Dim ResultTable As DataTable = New DataTable("DResult")
        ResultTable.Columns.Add("Log", GetType(System.String))
        ResultTable.Columns.Add("Status", GetType(System.String))

        Dim row As DataRow

        Dim FalcoCommand As FalcoCommandClient
        ' One COM client serves every controller in the loop. It is created before the Try so that
        ' the Finally can always release it, including when the first controller fails.
        FalcoCommand = New FalcoCommandClientClass()
        Try
        ' iRet_Code receives the probe result, and bConnect is reassigned from it on every pass,
        ' so a failed probe on one controller does not carry over to the next.
        Dim iRet_Code As Integer = 0
        Dim bConnect As Boolean = False
        Dim pErrorDescription As String = ""

        Dim oControllerTable As DataTable
        ' Precondition: the session must already hold a DataTable with IP, TagName and DOORID
        ' columns. A missing entry makes the Rows access below fail before any controller is
        ' contacted.
        oControllerTable = Session("DController")

        Dim i As Integer
        Dim sIP As String
        Dim TagName As String

        ' Controllers are handled strictly one after another in table order, and every device call
        ' is synchronous, so a slow or unreachable controller delays all the ones after it.
        For i = 0 To oControllerTable.Rows.Count - 1
            sIP = oControllerTable.Rows(i)("IP")
            TagName = oControllerTable.Rows(i)("TagName")

            Dim DoorDateTime As DateTimeStruct

            ' Updating the progress text is best-effort. If resource String90 is missing, ToString
            ' on Nothing throws, and the empty Catch lets the download carry on.
            Try
                progress = GetLocalResourceObject("String90").ToString & " : " & TagName & "(" & sIP & ")"
            Catch ex As Exception

            End Try


            ' Reading the controller clock serves only as a reachability probe; the returned
            ' DoorDateTime is not read afterwards. DOORID passes through Val, so non-numeric text
            ' becomes 0 instead of raising an error.
            iRet_Code = FalcoCommand.FalcoGetDateTime(sIP, 2003, Val(oControllerTable.Rows(i)("DOORID")), DoorDateTime, pErrorDescription)
            If iRet_Code <> 0 Then bConnect = False Else bConnect = True


            If bConnect = True Then

                Dim result As Integer = 0

                ' Most cases follow one pattern: call the device, treat a zero return as success,
                ' add exactly one row, and on success only write an audit entry whose detail is
                ' that row's Log text.
                Select Case cmd
                    Case "CAP"
                        result = FalcoCommand.FalcoClearAlarmParameter(sIP, 2003, Val(oControllerTable.Rows(i)("DOORID")), pErrorDescription)
                        If result <> 0 Then
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String29").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String6").ToString
                            ResultTable.Rows.Add(row)
                        Else
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String30").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String8").ToString
                            ResultTable.Rows.Add(row)

                            Dim log As New Utility
                            ' The audit entry records the client host name and
                            ' Session("Username"). If that session value is missing, ToString on
                            ' Nothing throws inside the loop, ending the run before
                            ' Session("DResult") is updated.
                            log.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Clear Alarm Parameter", "Download Utility", row("Log").ToString)
                            log = Nothing
                        End If
                        '-------------------------------------------------------------------------

                    Case "CCD"

                        result = FalcoCommand.FalcoClearAllCardDb(sIP, 2003, Val(oControllerTable.Rows(i)("DOORID")), pErrorDescription)
                        If result <> 0 Then
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String31").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String6").ToString
                            ResultTable.Rows.Add(row)
                        Else
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String32").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String8").ToString
                            ResultTable.Rows.Add(row)

                            Dim log As New Utility
                            log.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Clear All Card DB", "Download Utility", row("Log").ToString)
                            log = Nothing
                        End If
                    Case "CVD"

                        result = FalcoCommand.FalcoClearAllVisitorCardDb(sIP, 2003, Val(oControllerTable.Rows(i)("DOORID")), pErrorDescription)
                        If result <> 0 Then
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String33").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String6").ToString
                            ResultTable.Rows.Add(row)
                        Else
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String34").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String8").ToString
                            ResultTable.Rows.Add(row)
                        End If
                        ' Unlike the neighbouring cases, this audit call sits after the If, so
                        ' both success and failure are audited, each using whichever row was just
                        ' added.
                        Dim log As New Utility
                        log.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Clear All Visitor CardDB", "Download Utility", row("Log").ToString)
                        log = Nothing
                    Case "CA"

                        result = FalcoCommand.FalcoResetAllCardAntipass(sIP, 2003, Val(oControllerTable.Rows(i)("DOORID")), pErrorDescription)
                        If result <> 0 Then
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String35").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String6").ToString
                            ResultTable.Rows.Add(row)
                        Else
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String36").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String8").ToString
                            ResultTable.Rows.Add(row)

                            Dim log As New Utility
                            log.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Clear All Antipassback", "Download Utility", row("Log").ToString)
                            log = Nothing
                        End If
                    ' CGA, CSCL and CSVCL make no device call and add no row for a reachable
                    ' controller; only the unreachable branch can produce a row for them.
                    Case "CGA"

                    Case "CLCD"
                        result = FalcoCommand.FalcoClearLCDMessage(sIP, 2003, Val(oControllerTable.Rows(i)("DOORID")), pErrorDescription)
                        If result <> 0 Then
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String37").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String6").ToString
                            ResultTable.Rows.Add(row)
                        Else
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String38").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String8").ToString
                            ResultTable.Rows.Add(row)

                            Dim log As New Utility
                            log.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Clear LCD Message", "Download Utility", row("Log").ToString)
                            log = Nothing
                        End If
                    Case "CLA"

                        ' The lift clear uses resource strings String39 and String40, the same
                        ' ones the rack clear below uses.
                        result = FalcoCommand.FalcoClearLiftRangeSet(sIP, 2003, Val(oControllerTable.Rows(i)("DOORID")), pErrorDescription)
                        If result <> 0 Then
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String39").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String6").ToString
                            ResultTable.Rows.Add(row)
                        Else
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String40").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String8").ToString
                            ResultTable.Rows.Add(row)

                            Dim log As New Utility
                            log.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Clear Lift Access ", "Download Utility", row("Log").ToString)
                            log = Nothing
                        End If
                    Case "CRA"
                        ' The rack clear goes through a separate NetFalco object instead of the
                        ' COM client. That object is disposed straight after its single call, so a
                        ' new one is built for every controller.
                        Dim FLIB As New NetFalcoLibrary.NetFalco
                        ' The return value is negated and stored in iRet_Code. Overwriting it here
                        ' is harmless because the probe value is not read again in this iteration.
                        iRet_Code = FLIB.JClearRackParameter(sIP, Val(oControllerTable.Rows(i)("DOORID")), pErrorDescription) * -1
                        FLIB.Dispose()
                        FLIB = Nothing

                        ' Branch mapping for this case: a zero value writes String39 with the
                        ' String6 status and no audit entry, while any other value writes String40
                        ' with String8 and an audit entry.
                        If iRet_Code = 0 Then
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String39").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String6").ToString
                            ResultTable.Rows.Add(row)
                        Else
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String40").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String8").ToString
                            ResultTable.Rows.Add(row)

                            Dim log As New Utility
                            log.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Clear All Rack Access", "Download Utility", row("Log").ToString)
                            log = Nothing
                        End If


                    Case "CACL"

                        ' The lockout reset takes its success text from resource String411, while
                        ' the failure text comes from String41.
                        result = FalcoCommand.FalcoResetAllCardLockOut(sIP, 2003, Val(oControllerTable.Rows(i)("DOORID")), pErrorDescription)
                        If result <> 0 Then
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String41").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String6").ToString
                            ResultTable.Rows.Add(row)
                        Else
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String411").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String8").ToString
                            ResultTable.Rows.Add(row)

                            Dim log As New Utility
                            log.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Clear All Card Lockout", "Download Utility", row("Log").ToString)
                            log = Nothing
                        End If

                    Case "CSCL"

                    Case "CSVCL"

                    Case "CM"
                        ' The full memory clear follows the common pattern: a nonzero return gives
                        ' a String42/String6 row, and zero gives a String43/String8 row plus an
                        ' audit entry.
                        result = FalcoCommand.FalcoClearAllMemory(sIP, 2003, Val(oControllerTable.Rows(i)("DOORID")), pErrorDescription)
                        If result <> 0 Then
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String42").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String6").ToString
                            ResultTable.Rows.Add(row)
                        Else
                            row = ResultTable.NewRow()
                            row("Log") = GetLocalResourceObject("String43").ToString & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String8").ToString
                            ResultTable.Rows.Add(row)

                            Dim log As New Utility
                            log.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Clear All Memory", "Download Utility", row("Log").ToString)
                            log = Nothing
                        End If


                    Case "CHP"
                        result = FalcoCommand.FalcoClearHardwareParameter(sIP, 2003, Val(oControllerTable.Rows(i)("DOORID")), pErrorDescription)
                        If result <> 0 Then
                            row = ResultTable.NewRow()
                            ' This case writes fixed English log text instead of a localized
                            ' resource, while the Status column still uses the localized
                            ' String6/String8 values.
                            row("Log") = "Fail to download Clear Hardware Parameter to : " & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String6").ToString
                            ResultTable.Rows.Add(row)
                        Else
                            row = ResultTable.NewRow()
                            row("Log") = "Successfull download Clear Hardware Parameter to : " & oControllerTable.Rows(i)("TagName")
                            row("Status") = GetLocalResourceObject("String8").ToString
                            ResultTable.Rows.Add(row)

                            Dim log As New Utility
                            log.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Clear All Hardware Parameter", "Download Utility", row("Log").ToString)
                            log = Nothing
                        End If
                End Select
            Else
                row = ResultTable.NewRow()
                ' The failure row for an unreachable controller ends with the server's current
                ' local time, in the default format, between << and >>, which separates repeated
                ' attempts in the log.
                row("Log") = GetLocalResourceObject("String9").ToString & oControllerTable.Rows(i)("TagName") & " <<" & DateTime.Now.ToString & ">>"
                row("Status") = GetLocalResourceObject("String6").ToString
                ResultTable.Rows.Add(row)
            End If
        Next

        Finally
        ' Released once, after all controllers, so FalcoCommand must not be used past this point.
        ' If any call in the loop throws, it is still released, but the session update is skipped
        ' and Session("DResult") keeps its previous contents.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(FalcoCommand)
        End Try

        ' The new table replaces any earlier Session("DResult") entirely, so results from a
        ' previous run are not merged in.
        Session("DResult") = ResultTable


    End Sub

    ''' <summary>
    ''' For each reachable controller, builds a DoorParameterStruct64 from its Controller database
    ''' row and sends it with FalcoSetDoorParameter64, adding one Log/Status row per attempt to
    ''' Session("DResult"). Controller settings are looked up by tag name. Facility codes 1 to 4
    ''' come from FCode1 to FCode4, and the facility flag comes from BoolFCode.
    ''' </summary>
    Protected Sub DownloadDoorParameter64Old()

        ' Runs once, before any controller is contacted and before the per-controller reads of
        ' BoolFCode and FCode1 to FCode4 below.
        Call GetFacilityCode()

        Dim ResultTable As DataTable = New DataTable("DResult")
        ResultTable.Columns.Add("Log", GetType(System.String))
        ResultTable.Columns.Add("Status", GetType(System.String))

        Dim row As DataRow

        ' As in ClearCommand, a single COM client is shared by all controllers and is released in
        ' the outer Finally.
        Dim FalcoCommand As FalcoCommandClient
        FalcoCommand = New FalcoCommandClientClass()
        Try
        Dim iRet_Code As Integer = 0
        Dim bConnect As Boolean = False
        Dim pErrorDescription As String = ""

        Dim oControllerTable As DataTable
        ' Same precondition as ClearCommand: a DataTable with IP, TagName and DOORID columns must
        ' already be in the session.
        oControllerTable = Session("DController")

        Dim i As Integer
        Dim sIP As String
        Dim TagName As String

        For i = 0 To oControllerTable.Rows.Count - 1
            sIP = oControllerTable.Rows(i)("IP")
            TagName = oControllerTable.Rows(i)("TagName")

            Dim DoorDateTime As DateTimeStruct

            Try
                progress = GetLocalResourceObject("String90").ToString & " : " & TagName & "(" & sIP & ")"
            Catch ex As Exception

            End Try

            ' This is the same clock-read probe as in ClearCommand. Only a zero return lets the
            ' database read and the parameter download go ahead.
            iRet_Code = FalcoCommand.FalcoGetDateTime(sIP, 2003, Val(oControllerTable.Rows(i)("DOORID")), DoorDateTime, pErrorDescription)
            If iRet_Code <> 0 Then bConnect = False Else bConnect = True

            If bConnect = True Then

                Dim sModeMessage As String = ""

                Dim DoorMode64 As DoorParameterStruct64

                Dim MODE_PIN As Integer = 0
                Dim MODE_CNP_TZ As Integer = 0
                Dim MODE_CNP_OUT_TZ As Integer = 0
                Dim MODE_ANTIPASS_TZ As Integer = 0
                Dim MODE_AUTOPIN As Integer = 0
                Dim MODE_PB_TZ As Integer = 0
                Dim MODE_DUAL_CARD_DATABASE As Integer = 0
                Dim MODE_DUAL_CARD_TZ As Integer = 0
                Dim MODE_CARD_LOCKOUT As Integer = 0
                Dim MODE_REPORT_MODE As Integer = 0
                Dim MODE_CARD_PB_TZ As Integer = 0
                Dim MODE_GREEN_LED As Integer = 0
                Dim MODE_FIRE_ALARM_LOCK_RELEASE As Integer = 0
                Dim MODE_TWO_STATE_DIP_SWITCH As Integer = 0
                Dim MODE_FIRE_ALARM_RELEASE_TZ As Integer = 0
                Dim MODE_FACILITY_CODE As Integer

                ' A new connection is opened for each reachable controller, and the inner Finally
                ' closes it even if a read, a conversion or the device call throws.
                Dim Conn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                Try
                Conn.Open()
                ' TagName is passed as a query parameter. Only the first matching row is used; if
                ' none matches, no result row or audit entry is produced for this controller.
                Dim Command As New SqlCommand("Select * from Controller WHere TagName = @TagName", Conn)
                Command.Parameters.AddWithValue("@TagName", TagName)
                Dim Read As SqlDataReader = Command.ExecuteReader

                If (Read.Read) Then


                    ' IIf converts the column text to Boolean, so it must read True/False or be
                    ' numeric; any other text raises InvalidCastException. The same holds for
                    ' AutoPin, CardLockOut, DualCardMode and GTMode.
                    MODE_PIN = IIf(Read("CardPinMode").ToString(), 1, 0)
                    MODE_AUTOPIN = IIf(Read("AutoPin").ToString(), 2, 0)
                    MODE_CARD_LOCKOUT = IIf(Read("CardLockOut").ToString(), 4, 0)
                    ' The two-state DIP switch flag is set only when Controller_04 equals exactly
                    ' 1, while the green LED flag below is set for any Controller_03 value of 1 or
                    ' more.
                    MODE_TWO_STATE_DIP_SWITCH = IIf((Val(Read("Controller_04").ToString)) = 1, 8, 0)
                    'Anti passback by timezone
                    MODE_ANTIPASS_TZ = IIf(Val(Read("AntiPBTZ").ToString) <> 0, 16, 0)
                    MODE_GREEN_LED = IIf((Val(Read("Controller_03").ToString()) >= 1), 32, 0)
                    MODE_DUAL_CARD_DATABASE = IIf(Read("DualCardMode").ToString(), 64, 0)
                    'Two Byte Reporting Event
                    MODE_REPORT_MODE = IIf(Val(Read("ReportMode").ToString) <> 0, 128, 0)


                    ' Each term is either 0 or its own bit (1, 2, 4, 8, 16, 32, 64 or 128), so the
                    ' sum works as a bitwise OR. For example, CardPinMode True, CardLockOut True
                    ' and ReportMode 2 give 1 + 4 + 128 = 133.
                    DoorMode64.Mode = MODE_PIN + MODE_REPORT_MODE + MODE_GREEN_LED + MODE_ANTIPASS_TZ + MODE_AUTOPIN + MODE_DUAL_CARD_DATABASE + MODE_CARD_LOCKOUT + MODE_TWO_STATE_DIP_SWITCH

                    MODE_FIRE_ALARM_RELEASE_TZ = IIf(Val(Read("Controller_12").ToString) = 1, 1, 0)
                    MODE_FIRE_ALARM_LOCK_RELEASE = IIf(Read("GTMode").ToString(), 1, 0)
                    'do not ask question
                    MODE_FACILITY_CODE = IIf(BoolFCode <> 0, 4, 0)

                    ' Controller_12 = 1 adds 1, GTMode True adds 1, and a nonzero BoolFCode adds
                    ' 4. The pushbutton, card-pushbutton, dual-card and card-and-pin terms are
                    ' still 0 here, so with all three set Mode2 is 6.
                    DoorMode64.Mode2 = MODE_FIRE_ALARM_RELEASE_TZ + MODE_FIRE_ALARM_LOCK_RELEASE + MODE_FACILITY_CODE + MODE_PB_TZ + MODE_CARD_PB_TZ + MODE_DUAL_CARD_TZ + MODE_CNP_TZ + MODE_CNP_OUT_TZ

                    DoorMode64.DoorOpenTime = Val(Read("OpenTime").ToString)
                    DoorMode64.LockRelTime = Val(Read("ReleaseTime").ToString)
                    ' Both branches assign the same value, so RelTZ is sent unchanged whatever its
                    ' sign.
                    If Val(Read("RelTZ").ToString) > 0 Then
                        DoorMode64.LockRel_Tz = Val(Read("RelTZ").ToString)
                    Else
                        DoorMode64.LockRel_Tz = Val(Read("RelTZ").ToString)
                    End If

                    ' The Buzzer text is compared with True through conversion, so it must read as
                    ' a Boolean. When it is set, 128 is added to the release timezone, so RelTZ 5
                    ' is sent as 133.
                    If Read("Buzzer").ToString() = True Then
                        DoorMode64.LockRel_Tz = Val(Read("RelTZ").ToString) + 128
                    End If


                    ' The remaining timezones are copied as plain numbers; Val turns empty or
                    ' non-numeric text into 0.
                    DoorMode64.InCnP_Tz = Val(Read("CardPinInTZ").ToString)
                    DoorMode64.OutCnP_Tz = Val(Read("CardPinOutTZ").ToString)
                    DoorMode64.Antipass_Tz = Val(Read("AntiPBTZ").ToString)
                    DoorMode64.ExitButton_Tz = Val(Read("PushButtonTZ").ToString)
                    DoorMode64.InDualCard_Tz = Val(Read("DualCardInTZ").ToString)
                    DoorMode64.OutDualCard_Tz = Val(Read("DualCardOutTZ").ToString)

                    ' The global antipassback timezone is taken from the Controller_07 column.
                    DoorMode64.GlobalAntipass_Tz = Val(Read("Controller_07").ToString)

                    ' Five entries, indexes 0 to 4. Index 0 comes from this controller's
                    ' Controller_13 column, and indexes 1 to 4 come from FCode1 to FCode4.
                    Dim arrFacility(4) As Short

                    arrFacility(0) = Val(Read("Controller_13").ToString)

                    arrFacility(1) = FCode1
                    arrFacility(2) = FCode2
                    arrFacility(3) = FCode3
                    arrFacility(4) = FCode4

                    DoorMode64.FacilityCode = arrFacility

                    ' Ten auto-PIN slots. Entry k takes two characters of UnitPinNoTZ starting at
                    ' 2k and four characters of UnitPinNo starting at 4k; for example, entry 3
                    ' uses TZ characters 6-7 and PIN characters 12-15. UnitPinNoTZ therefore needs
                    ' at least 20 characters and UnitPinNo at least 40, or Substring throws
                    ' ArgumentOutOfRangeException and the run stops.
                    Dim DataPin(9) As AutoPinTimezoneStruct2

                    DataPin(0).AutoPin_TZ = Read("UnitPinNoTZ").ToString.Substring(0, 2)
                    DataPin(0).AutoPinNo = Read("UnitPinNo").ToString.Substring(0, 4)

                    DataPin(1).AutoPin_TZ = Read("UnitPinNoTZ").ToString.Substring(2, 2)
                    DataPin(1).AutoPinNo = Read("UnitPinNo").ToString.Substring(4, 4)

                    DataPin(2).AutoPin_TZ = Read("UnitPinNoTZ").ToString.Substring(4, 2)
                    DataPin(2).AutoPinNo = Read("UnitPinNo").ToString.Substring(8, 4)

                    DataPin(3).AutoPin_TZ = Read("UnitPinNoTZ").ToString.Substring(6, 2)
                    DataPin(3).AutoPinNo = Read("UnitPinNo").ToString.Substring(12, 4)

                    DataPin(4).AutoPin_TZ = Read("UnitPinNoTZ").ToString.Substring(8, 2)
                    DataPin(4).AutoPinNo = Read("UnitPinNo").ToString.Substring(16, 4)

                    DataPin(5).AutoPin_TZ = Read("UnitPinNoTZ").ToString.Substring(10, 2)
                    DataPin(5).AutoPinNo = Read("UnitPinNo").ToString.Substring(20, 4)

                    DataPin(6).AutoPin_TZ = Read("UnitPinNoTZ").ToString.Substring(12, 2)
                    DataPin(6).AutoPinNo = Read("UnitPinNo").ToString.Substring(24, 4)

                    DataPin(7).AutoPin_TZ = Read("UnitPinNoTZ").ToString.Substring(14, 2)
                    DataPin(7).AutoPinNo = Read("UnitPinNo").ToString.Substring(28, 4)

                    DataPin(8).AutoPin_TZ = Read("UnitPinNoTZ").ToString.Substring(16, 2)
                    DataPin(8).AutoPinNo = Read("UnitPinNo").ToString.Substring(32, 4)

                    DataPin(9).AutoPin_TZ = Read("UnitPinNoTZ").ToString.Substring(18, 2)
                    DataPin(9).AutoPinNo = Read("UnitPinNo").ToString.Substring(36, 4)

                    DoorMode64.AutoPin = DataPin

                    iRet_Code = FalcoCommand.FalcoSetDoorParameter64(sIP, 2003, Val(oControllerTable.Rows(i)("DOORID")), DoorMode64, sModeMessage)
                    ' Only door 1 gets a second attempt. After a failed send, the request thread
                    ' sleeps for 30000 ms (30 seconds) and resends the same structure once; other
                    ' doors are reported from their first attempt.
                    If Val(oControllerTable.Rows(i)("DOORID")) = 1 And iRet_Code <> 0 Then
                        Threading.Thread.Sleep(30000)
                        iRet_Code = FalcoCommand.FalcoSetDoorParameter64(sIP, 2003, Val(oControllerTable.Rows(i)("DOORID")), DoorMode64, sModeMessage)
                    End If

                    ' Both outcomes are audited under Download\Door with the row's Log text as
                    ' detail. String45/String8 marks success and String44/String6 marks failure.
                    If iRet_Code = 0 Then
                        row = ResultTable.NewRow()
                        row("Log") = GetLocalResourceObject("String45").ToString & TagName
                        row("Status") = GetLocalResourceObject("String8").ToString
                        ResultTable.Rows.Add(row)


                        Dim log As New Utility
                        log.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Door", "Download Utility", row("Log").ToString)
                        log = Nothing

                    Else
                        row = ResultTable.NewRow()

                        row("Log") = GetLocalResourceObject("String44").ToString & TagName
                        row("Status") = GetLocalResourceObject("String6").ToString
                        ResultTable.Rows.Add(row)

                        Dim log As New Utility
                        log.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Download\Door", "Download Utility", row("Log").ToString)
                        log = Nothing

                    End If
                End If
                ' The reader is closed before the connection; the inner Finally then closes the
                ' connection on every path.
                Read.Close()
                Finally
                Conn.Close()
                End Try
            Else
                ' An unreachable controller gets the same String9 row with a timestamp as in
                ' ClearCommand, and no database read is made for it.
                row = ResultTable.NewRow()
                row("Log") = GetLocalResourceObject("String9").ToString & TagName & " <<" & DateTime.Now.ToString & ">>"
                row("Status") = GetLocalResourceObject("String6").ToString
                ResultTable.Rows.Add(row)
            End If
        Next
        Finally
        ' As in ClearCommand, the COM client is released here whether the loop completes or
        ' throws.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(FalcoCommand)
        End Try
        ' Replaces any earlier result table. A controller whose tag is absent from the Controller
        ' table contributes no row.
        Session("DResult") = ResultTable


    End Sub






#End Region

#End Region


End Class
