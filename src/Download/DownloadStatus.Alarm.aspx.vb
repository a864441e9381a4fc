' Sends alarm settings and arm or disarm commands to each controller listed in
' Session("DController") and records one outcome per controller. Each of the three Subs first
' probes a controller by reading its clock through a COM command client. Only if that probe
' returns zero does it act: it either builds an alarm parameter block from the AlarmPoints and
' AlarmParameters tables and sends it, or it sends an arm or disarm command. Results go into a
' two-column Log/Status DataTable that replaces Session("DResult"). Every attempted send is also
' written to the audit trail with the caller's host name and Session("Username"), and the COM
' client is released in a Finally block after the loop.
Imports DevExpress.Utils
Imports DevExpress.Web.ASPxClasses
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.HttpServerUtility
Imports System.Configuration
Imports System.String
Imports System.Web.UI.Page

Partial Public Class DownloadStatus
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Pushes alarm parameters to every reachable controller. It folds that controller's
    ''' AlarmPoints input rows into per-bank bitmasks, combines them with its AlarmParameters row
    ''' into an nAlarmParameter, and sends the result with JSetAlarmParameter. Only the send result
    ''' is audited.
    ''' </summary>
    Protected Sub DownloadAlarmParameter()

        ' Becomes Session("DResult") after the loop; each branch of an iteration adds exactly one
        ' row, so a completed loop leaves one row per controller.
        Dim DResults As New DataTable("DResult")
        Dim DRow As DataRow
        DResults.Columns.Add("Log", GetType(System.String))
        DResults.Columns.Add("Status", GetType(System.String))

        Dim Command As TorteRix.FalcoCommandClient
        ' Created before the Try so the Finally can always release it; here it is used only for
        ' the clock probe, while the parameter send goes through a separate NetFalco object.
        Command = New TorteRix.FalcoCommandClientClass()
        Try
        Dim errCode, i As Integer
        errCode = 0
        Dim bConnected As Boolean = False
        Dim ErrMsg As String = ""
        Dim DataController As DataTable
        ' Session("DController") must hold a DataTable with IP, TagName and DOORID columns; if it
        ' is missing, Rows throws before any result is stored.
        DataController = Session("DController")
        For i = 0 To DataController.Rows.Count - 1
            Dim TagName As String
            Dim Ip As String
            Ip = DataController.Rows(i).Item("IP")

            TagName = DataController.Rows(i).Item("TagName")
            ' Progress text is best effort: any exception, such as a missing resource, is
            ' swallowed so the download continues.
            Try
                progress = GetLocalResourceObject("String90").ToString() & " : " & DataController.Rows(i).Item("TagName") & "(" & Ip & ")"
            Catch ex As Exception

            End Try

            Dim TimeStruct As TorteRix.DateTimeStruct
            ' Reading the controller clock serves as a reachability probe; the returned time is
            ' not used, and any nonzero code marks the controller offline. DOORID passes through
            ' Val, so a non-numeric value becomes 0.
            errCode = Command.FalcoGetDateTime(Ip, 2003, Val(DataController.Rows(i).Item("DOORID")), TimeStruct, ErrMsg)
            If (errCode <> 0) Then
                bConnected = False
            Else
                bConnected = True
            End If

            If bConnected = True Then
                '***************** Alarm Parameter
                Dim portnum3 As Integer = 0
                ' Its fields are filled only if an AlarmParameters row exists; otherwise it is
                ' sent as constructed.
                Dim port3 As New NetFalcoLibrary.NetFalco.nAlarmParameter(10)
                Using sqlcon3 As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                sqlcon3.Open()
                ' Reads only the Input points of this controller, matched by TagName through a
                ' query parameter.
                Dim sqlstr3 = "Select * from AlarmPoints WHERE Type='Input' AND Controller = @Controller"


                Dim sqlcmd3 As New SqlCommand(sqlstr3, sqlcon3)
                sqlcmd3.Parameters.AddWithValue("@Controller", TagName)
                Dim sqlrd3 As SqlDataReader


                sqlrd3 = sqlcmd3.ExecuteReader()

                'Alarm Input
                Dim alarmin1 = 0
                Dim alarmin24 = 0
                Dim AlarmInputLogic = 0
                Dim AlarmOutputLogic = 0
                Dim alarmin12 = 0
                Dim alarmin124 = 0
                Dim AlarmInputLogic1 = 0
                Dim AlarmOutputLogic1 = 0
                Dim alarmin13 = 0
                Dim alarmin134 = 0
                Dim AlarmInputLogic2 = 0
                Dim AlarmOutputLogic2 = 0
                Dim alarmin14 = 0
                Dim alarmin144 = 0
                Dim AlarmInputLogic3 = 0
                Dim AlarmOutputLogic3 = 0


                ' Each point sets one bit in one of four 8-bit banks chosen by PointNo: 1–8, 9–16,
                ' 17–24 and 25–32. The bit index is PointNo − 1 minus the bank offset. For
                ' example, point 11 lands in the second bank at bit 2 (value 4), and point 3 sets
                ' value 4 in the first bank. Points above 32 match no branch and are dropped.
                While sqlrd3.Read()
                    If Val(sqlrd3("PointNo")) <= 8 Then
                        ' Accepts both 1 and -1 because a VB True converted to a number is -1, so
                        ' either storage style counts as set.
                        If (sqlrd3("Active") = 1 Or sqlrd3("Active") = -1) Then
                            alarmin1 = alarmin1 Or (2 ^ (Val(sqlrd3("PointNo")) - 1))
                        End If

                        If (sqlrd3("Active24hours") = 1 Or sqlrd3("Active24hours") = -1) Then
                            alarmin24 = alarmin24 Or (2 ^ (Val(sqlrd3("PointNo")) - 1))
                        End If

                        ' The logic bit is set when ActiveLow is false, so a clear bit marks an
                        ' active-low input.
                        If (Not sqlrd3("ActiveLow")) Then
                            AlarmInputLogic = AlarmInputLogic Or (2 ^ (Val(sqlrd3("PointNo")) - 1))
                        End If
                        Dim al As String = sqlrd3("ActiveLow")

                        If (sqlrd3("TriggerOutput") = 1 Or sqlrd3("TriggerOutput") = -1) Then
                            AlarmOutputLogic = AlarmOutputLogic Or (2 ^ (Val(sqlrd3("PointNo")) - 1))
                        End If
                    ElseIf Val(sqlrd3("PointNo")) <= 16 Then
                        If (sqlrd3("Active") = 1 Or sqlrd3("Active") = -1) Then
                            alarmin12 = alarmin12 Or (2 ^ (Val(sqlrd3("PointNo")) - 1 - 8))
                        End If

                        If (sqlrd3("Active24hours") = 1 Or sqlrd3("Active24hours") = -1) Then
                            alarmin124 = alarmin124 Or (2 ^ (Val(sqlrd3("PointNo")) - 1 - 8))
                        End If

                        If (Not sqlrd3("ActiveLow")) Then
                            AlarmInputLogic1 = AlarmInputLogic1 Or (2 ^ (Val(sqlrd3("PointNo")) - 1 - 8))
                        End If

                        If (sqlrd3("TriggerOutput") = 1 Or sqlrd3("TriggerOutput") = -1) Then
                            AlarmOutputLogic1 = AlarmOutputLogic1 Or (2 ^ (Val(sqlrd3("PointNo")) - 1 - 8))
                        End If

                    ElseIf Val(sqlrd3("PointNo")) <= 24 Then
                        If (sqlrd3("Active") = 1 Or sqlrd3("Active") = -1) Then
                            alarmin13 = alarmin13 Or (2 ^ (Val(sqlrd3("PointNo")) - 1 - 16))
                        End If

                        If (sqlrd3("Active24hours") = 1 Or sqlrd3("Active24hours") = -1) Then
                            alarmin134 = alarmin134 Or (2 ^ (Val(sqlrd3("PointNo")) - 1 - 16))
                        End If

                        If (Not sqlrd3("ActiveLow")) Then
                            AlarmInputLogic2 = AlarmInputLogic2 Or (2 ^ (Val(sqlrd3("PointNo")) - 1 - 16))
                        End If

                        If (sqlrd3("TriggerOutput") = 1 Or sqlrd3("TriggerOutput") = -1) Then
                            AlarmOutputLogic2 = AlarmOutputLogic2 Or (2 ^ (Val(sqlrd3("PointNo")) - 1 - 16))
                        End If
                    ElseIf Val(sqlrd3("PointNo")) <= 32 Then
                        If (sqlrd3("Active") = 1 Or sqlrd3("Active") = -1) Then
                            alarmin14 = alarmin14 Or (2 ^ (Val(sqlrd3("PointNo")) - 1 - 24))
                        End If

                        If (sqlrd3("Active24hours") = 1 Or sqlrd3("Active24hours") = -1) Then
                            alarmin144 = alarmin144 Or (2 ^ (Val(sqlrd3("PointNo")) - 1 - 24))
                        End If

                        If (Not sqlrd3("ActiveLow")) Then
                            AlarmInputLogic3 = AlarmInputLogic3 Or (2 ^ (Val(sqlrd3("PointNo")) - 1 - 24))
                        End If

                        If (sqlrd3("TriggerOutput") = 1 Or sqlrd3("TriggerOutput") = -1) Then
                            AlarmOutputLogic3 = AlarmOutputLogic3 Or (2 ^ (Val(sqlrd3("PointNo")) - 1 - 24))
                        End If
                    End If

                End While
                ' Must be closed before the second ExecuteReader, because a SqlConnection without
                ' multiple active result sets allows only one open reader at a time.
                sqlrd3.Close()

                sqlcmd3 = New SqlCommand("Select * from AlarmParameters Where Controller=@Controller", sqlcon3)
                sqlcmd3.Parameters.AddWithValue("@Controller", TagName)

                sqlrd3 = sqlcmd3.ExecuteReader()


                ' Only the first matching row is used; with no row, the bitmasks computed above
                ' are never copied into port3.
                If sqlrd3.Read() Then
                    port3.AlarmMode = sqlrd3("AlarmMode")
                    port3.ArmingTimeZone = sqlrd3("ArmingTZ")
                    port3.ArmExitDelay = sqlrd3("DelayExit")
                    port3.ArmSchDelay = sqlrd3("DelaySchArming")
                    port3.ArmAutoDelay = sqlrd3("DelayAutoArming")
                    port3.AlarmInputMask = alarmin1
                    port3.AlarmInputMask24Hr = alarmin24
                    port3.AlarmInputLogic = AlarmInputLogic
                    port3.AlarmOutputLogic = AlarmOutputLogic
                    port3.AlarmInputMask1 = alarmin12
                    port3.AlarmInputMask24Hr1 = alarmin124
                    port3.AlarmInputLogic1 = AlarmInputLogic1
                    port3.AlarmOutputLogic1 = AlarmOutputLogic1
                    port3.AlarmInputMask2 = alarmin13
                    port3.AlarmInputMask24Hr2 = alarmin134
                    port3.AlarmInputLogic2 = AlarmInputLogic2
                    port3.AlarmOutputLogic2 = AlarmOutputLogic2
                    port3.AlarmInputMask3 = alarmin14
                    port3.AlarmInputMask24Hr3 = alarmin144
                    port3.AlarmInputLogic3 = AlarmInputLogic3
                    port3.AlarmOutputLogic3 = AlarmOutputLogic3
                    ' ArmingPinNoTZ is read as ten 2-character time zones and ArmingPinNo as ten
                    ' 4-character pins. Slot k takes TZ characters 2k to 2k+1 and pin characters
                    ' 4k to 4k+3; for example, slot 3 uses Substring(6, 2) and Substring(12, 4).
                    ' The columns need at least 20 and 40 characters, or Substring throws out of
                    ' the whole Sub.
                    port3.AlarmPin(0).AutoPin_TZ = sqlrd3("ArmingPinNoTZ").ToString().Substring(0, 2)
                    port3.AlarmPin(0).AutoPinNo = sqlrd3("ArmingPinNo").ToString().Substring(0, 4)
                    port3.AlarmPin(1).AutoPin_TZ = sqlrd3("ArmingPinNoTZ").ToString().Substring(2, 2)
                    port3.AlarmPin(1).AutoPinNo = sqlrd3("ArmingPinNo").ToString().Substring(4, 4)
                    port3.AlarmPin(2).AutoPin_TZ = sqlrd3("ArmingPinNoTZ").ToString().Substring(4, 2)
                    port3.AlarmPin(2).AutoPinNo = sqlrd3("ArmingPinNo").ToString().Substring(8, 4)
                    port3.AlarmPin(3).AutoPin_TZ = sqlrd3("ArmingPinNoTZ").ToString().Substring(6, 2)
                    port3.AlarmPin(3).AutoPinNo = sqlrd3("ArmingPinNo").ToString().Substring(12, 4)
                    port3.AlarmPin(4).AutoPin_TZ = sqlrd3("ArmingPinNoTZ").ToString().Substring(8, 2)
                    port3.AlarmPin(4).AutoPinNo = sqlrd3("ArmingPinNo").ToString().Substring(16, 4)
                    port3.AlarmPin(5).AutoPin_TZ = sqlrd3("ArmingPinNoTZ").ToString().Substring(10, 2)
                    port3.AlarmPin(5).AutoPinNo = sqlrd3("ArmingPinNo").ToString().Substring(20, 4)
                    port3.AlarmPin(6).AutoPin_TZ = sqlrd3("ArmingPinNoTZ").ToString().Substring(12, 2)
                    port3.AlarmPin(6).AutoPinNo = sqlrd3("ArmingPinNo").ToString().Substring(24, 4)
                    port3.AlarmPin(7).AutoPin_TZ = sqlrd3("ArmingPinNoTZ").ToString().Substring(14, 2)
                    port3.AlarmPin(7).AutoPinNo = sqlrd3("ArmingPinNo").ToString().Substring(28, 4)
                    port3.AlarmPin(8).AutoPin_TZ = sqlrd3("ArmingPinNoTZ").ToString().Substring(16, 2)
                    port3.AlarmPin(8).AutoPinNo = sqlrd3("ArmingPinNo").ToString().Substring(32, 4)
                    port3.AlarmPin(9).AutoPin_TZ = sqlrd3("ArmingPinNoTZ").ToString().Substring(18, 2)
                    port3.AlarmPin(9).AutoPinNo = sqlrd3("ArmingPinNo").ToString().Substring(36, 4)
                End If

                sqlrd3.Close()
                sqlcon3.Close()
                End Using
                ' A fresh NetFalco object is used per controller and disposed right after the
                ' send; it receives the IP and DOORID but not the 2003 argument given to the COM
                ' probe.
                Dim errstatus3 As New NetFalcoLibrary.NetFalco()
                portnum3 = errstatus3.JSetAlarmParameter(Ip, Val(DataController.Rows(i).Item("DOORID")), port3, ErrMsg)
                errstatus3.Dispose()
                errstatus3 = Nothing
                ' A zero result from JSetAlarmParameter selects the String5 branch; both outcomes
                ' write a result row and an audit entry tagged Download\Alarm Parameter.
                If portnum3 = 0 Then
                    DRow = DResults.NewRow()
                    DRow("Log") = GetLocalResourceObject("String5").ToString() & TagName
                    DRow("Status") = GetLocalResourceObject("String6").ToString()
                    DResults.Rows.Add(DRow)
                    Dim AuditTrial1 As New Utility
                    ' Session("Username") must be set, since calling ToString on a missing session
                    ' value throws.
                    AuditTrial1.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Alarm Parameter", "Download Utility", DRow("Log").ToString())
                    AuditTrial1 = Nothing
                Else
                    DRow = DResults.NewRow()
                    DRow("Log") = GetLocalResourceObject("String7").ToString() & TagName
                    DRow("Status") = GetLocalResourceObject("String8").ToString()
                    DResults.Rows.Add(DRow)
                    Dim AuditTrial2 As New Utility
                    AuditTrial2.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Alarm Parameter", "Download Utility", DRow("Log").ToString())
                    AuditTrial2 = Nothing
                End If

            Else
                DRow = DResults.NewRow()
                ' Unreachable controllers get the current time appended to the log text and are
                ' not audited.
                DRow("Log") = GetLocalResourceObject("String9").ToString() & TagName & " <<" & DateTime.Now.ToString & ">>"
                DRow("Status") = GetLocalResourceObject("String6").ToString()
                DResults.Rows.Add(DRow)
            End If
        Next
        Finally
        ' Release happens in Finally so the COM reference is freed even when a row throws. Because
        ' Session("DResult") is assigned after the Try, an exception leaves the previous result in
        ' the session.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(Command)
        End Try
        Session("DResult") = DResults

    End Sub


    ''' <summary>
    ''' Arms the alarm on every reachable controller with FalcoAlarmArmControl, writing one row per
    ''' controller. It follows the same probe, result and audit flow as DownloadAlarmParameter but
    ''' needs no database access.
    ''' </summary>
    Protected Sub DownloadArmAlarm()

        Dim DResults As New DataTable("DResult")
        Dim DRow As DataRow
        DResults.Columns.Add("Log", GetType(System.String))
        DResults.Columns.Add("Status", GetType(System.String))

        Dim Command As TorteRix.FalcoCommandClient
        Command = New TorteRix.FalcoCommandClientClass()
        Try
        Dim errCode, i As Integer
        errCode = 0
        Dim bConnected As Boolean = False
        Dim ErrMsg As String = ""
        Dim DataController As DataTable
        DataController = Session("DController")
        For i = 0 To DataController.Rows.Count - 1
            Dim TagName As String
            Dim Ip As String
            Ip = DataController.Rows(i).Item("IP")

            TagName = DataController.Rows(i).Item("TagName")
            Try
                progress = GetLocalResourceObject("String90").ToString() & " : " & DataController.Rows(i).Item("TagName") & "(" & Ip & ")"
            Catch ex As Exception

            End Try

            Dim TimeStruct As TorteRix.DateTimeStruct
            errCode = Command.FalcoGetDateTime(Ip, 2003, Val(DataController.Rows(i).Item("DOORID")), TimeStruct, ErrMsg)
            If (errCode <> 0) Then
                bConnected = False
            Else
                bConnected = True
            End If

            If bConnected = True Then
                Dim status As Integer = 0

                ' Differs from DownloadDisArmAlarm only in passing 1 here where that method passes
                ' 0, and in its resource keys and audit label.
                status = Command.FalcoAlarmArmControl(Ip, 2003, Val(DataController.Rows(i).Item("DOORID")), 1, ErrMsg)

                ' Here a nonzero status takes the String10 branch, whereas in the parameter
                ' download zero took the first branch; both branches are audited under
                ' Download\Arm Alarm.
                If status <> 0 Then

                    DRow = DResults.NewRow()
                    DRow("Log") = GetLocalResourceObject("String10").ToString() & TagName
                    DRow("Status") = GetLocalResourceObject("String6").ToString()
                    DResults.Rows.Add(DRow)
                    Dim AuditTrial1 As New Utility
                    AuditTrial1.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Arm Alarm", "Download Utility", DRow("Log").ToString())
                    AuditTrial1 = Nothing
                Else
                    DRow = DResults.NewRow()
                    DRow("Log") = GetLocalResourceObject("String11").ToString() & TagName
                    DRow("Status") = GetLocalResourceObject("String8").ToString()
                    DResults.Rows.Add(DRow)
                    Dim AuditTrial2 As New Utility
                    AuditTrial2.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Arm Alarm", "Download Utility", DRow("Log").ToString())
                    AuditTrial2 = Nothing
                End If

            Else
                DRow = DResults.NewRow()
                ' Same offline row as the other downloads: timestamped, with no audit entry.
                DRow("Log") = GetLocalResourceObject("String9").ToString() & TagName & " <<" & DateTime.Now.ToString & ">>"
                DRow("Status") = GetLocalResourceObject("String6").ToString()
                DResults.Rows.Add(DRow)
            End If
        Next
        Finally
        ' Released in Finally for the same reason as in DownloadAlarmParameter, so the COM object
        ' is freed even if the loop throws.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(Command)
        End Try
        Session("DResult") = DResults

    End Sub

    ''' <summary>
    ''' Disarms the alarm on each reachable controller, mirroring DownloadArmAlarm step for step;
    ''' its result rows replace any earlier Session("DResult").
    ''' </summary>
    Protected Sub DownloadDisArmAlarm()

        Dim DResults As New DataTable("DResult")
        Dim DRow As DataRow
        DResults.Columns.Add("Log", GetType(System.String))
        DResults.Columns.Add("Status", GetType(System.String))

        Dim Command As TorteRix.FalcoCommandClient
        Command = New TorteRix.FalcoCommandClientClass()
        Try
        Dim errCode, i As Integer
        errCode = 0
        Dim bConnected As Boolean = False
        Dim ErrMsg As String = ""
        Dim DataController As DataTable
        DataController = Session("DController")
        For i = 0 To DataController.Rows.Count - 1
            Dim TagName As String
            Dim Ip As String
            Ip = DataController.Rows(i).Item("IP")

            TagName = DataController.Rows(i).Item("TagName")
            Try
                progress = GetLocalResourceObject("String90").ToString() & " : " & DataController.Rows(i).Item("TagName") & "(" & Ip & ")"
            Catch ex As Exception

            End Try

            Dim TimeStruct As TorteRix.DateTimeStruct
            errCode = Command.FalcoGetDateTime(Ip, 2003, Val(DataController.Rows(i).Item("DOORID")), TimeStruct, ErrMsg)
            If (errCode <> 0) Then
                bConnected = False
            Else
                bConnected = True
            End If

            If bConnected = True Then
                Dim status As Integer = 0

                ' Passes 0 where DownloadArmAlarm passes 1; a nonzero status selects the String12
                ' branch and zero selects String13, and both are audited as Download\Diarm Alarm.
                status = Command.FalcoAlarmArmControl(Ip, 2003, Val(DataController.Rows(i).Item("DOORID")), 0, ErrMsg)
                If status <> 0 Then

                    DRow = DResults.NewRow()
                    DRow("Log") = GetLocalResourceObject("String12").ToString() & TagName
                    DRow("Status") = GetLocalResourceObject("String6").ToString()
                    DResults.Rows.Add(DRow)
                    Dim AuditTrial1 As New Utility
                    AuditTrial1.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Diarm Alarm", "Download Utility", DRow("Log").ToString())
                    AuditTrial1 = Nothing
                Else
                    DRow = DResults.NewRow()
                    DRow("Log") = GetLocalResourceObject("String13").ToString() & TagName
                    DRow("Status") = GetLocalResourceObject("String8").ToString()
                    DResults.Rows.Add(DRow)
                    Dim AuditTrial2 As New Utility
                    AuditTrial2.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString(), "Download\Diarm Alarm", "Download Utility", DRow("Log").ToString())
                    AuditTrial2 = Nothing
                End If

            Else
                ' Offline controllers still get a row, so the result table lists every controller
                ' the loop reached.
                DRow = DResults.NewRow()
                DRow("Log") = GetLocalResourceObject("String9").ToString() & TagName & " <<" & DateTime.Now.ToString & ">>"
                DRow("Status") = GetLocalResourceObject("String6").ToString()
                DResults.Rows.Add(DRow)
            End If
        Next
        Finally
        System.Runtime.InteropServices.Marshal.ReleaseComObject(Command)
        End Try
        ' Overwrites Session("DResult") as a whole, so only the result of the last download run is
        ' kept.
        Session("DResult") = DResults

    End Sub

End Class
