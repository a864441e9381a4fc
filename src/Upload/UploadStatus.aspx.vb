Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Globalization
Imports System.Threading

Imports DevExpress.Web.ASPxClasses

Imports System.Net.Mime.MediaTypeNames
Imports System.Data.SqlClient
Imports NETWORKLib
Imports FKAttLib
Imports ADODB
Imports NetMinonoLibrary
Imports TorteRix

Partial Public Class UploadStatus
    Inherits System.Web.UI.Page

    '''<summary>
    '''ASPxLabel1 control.
    '''</summary>
    Protected WithEvents ASPxLabel1 As Global.DevExpress.Web.ASPxEditors.ASPxLabel

    '''<summary>
    '''ASPxButton1 control.
    '''</summary>
    Protected WithEvents ASPxButton1 As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''ASPxButton3 control.
    '''</summary>
    Protected WithEvents ASPxButton3 As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''ASPxButton2 control.
    '''</summary>
    Protected WithEvents ASPxButton2 As Global.DevExpress.Web.ASPxEditors.ASPxButton

    '''<summary>
    '''RedirectTimer control.
    '''</summary>
    Protected WithEvents RedirectTimer As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''ASPxTimerErr control.
    '''</summary>
    Protected WithEvents ASPxTimerErr As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''ASPxTimerAccess control.
    '''</summary>
    Protected WithEvents ASPxTimerAccess As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''ASPxCallbackPanel1 control.
    '''</summary>
    Protected WithEvents ASPxCallbackPanel1 As Global.DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel

    '''<summary>
    '''lblProgressResult control.
    '''</summary>
    Protected WithEvents lblProgressResult As Global.DevExpress.Web.ASPxEditors.ASPxLabel

    '''<summary>
    '''CallBackPanelProgressBar control.
    '''</summary>
    Protected WithEvents CallBackPanelProgressBar As Global.DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel

    '''<summary>
    '''Popup control.
    '''</summary>
    Protected WithEvents Popup As Global.DevExpress.Web.ASPxPopupControl.ASPxPopupControl

    '''<summary>
    '''timer control.
    '''</summary>
    Protected WithEvents timer As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''ASPxTimerProgressBar control.
    '''</summary>
    Protected WithEvents ASPxTimerProgressBar As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    ''' <summary>
    ''' This page reads configuration back from access controllers and shows the outcome of an
    ''' upload chosen by Session("DA"). The panel callback first checks the user's role against that
    ''' upload type through Utility.CheckAccess. It then brackets the chosen Upload routine between
    ''' Util.UseSDK and Util.ReleaseSDK, and updates the labels, buttons and timers to show
    ''' completion or an error. The two IO routines walk the controller rows held in
    ''' Session("DController"), query each point through a FalcoCommandClient, and leave their
    ''' results in Session("DResult") and Session("DPoint"). The request culture comes from
    ''' Session("DL").
    ''' </summary>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

    Protected Overrides Sub InitializeCulture()
        Dim strCulture As String

        ' A missing session value is Nothing, and in VB Nothing = "" evaluates True, so a user
        ' with no stored language falls back to en-US here rather than failing on ToString.
        If Not Session("DL") = "" Then
            strCulture = Session("DL").ToString()
        Else
            strCulture = "en-US"
        End If

        UICulture = strCulture
        Culture = strCulture
        ' CreateSpecificCulture turns a neutral name such as "de" into a full culture for number
        ' and date formatting, while the UI culture may stay neutral for resource lookup.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(strCulture)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(strCulture)

        ' The base call comes after the page and thread cultures are set, so every later resource
        ' lookup on this page, such as GetLocalResourceObject, uses the session language.
        MyBase.InitializeCulture()
    End Sub

    Protected Sub ASPxButton2_Click(sender As Object, e As EventArgs) Handles ASPxButton2.Click
        Response.Redirect("~/Main.aspx")
    End Sub

    ''' <summary>
    ''' This runs in two phases. The access check exits early and enables ASPxTimerAccess when
    ''' permission is refused. Only if the check passes does the second Try start the SDK and run
    ''' one upload.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(source As Object, e As CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        Try
            ' The progress text is cleared at the start, so a progress display polled during the
            ' upload does not show text from an earlier run.
            progress = ""
            Dim Util As New Utility
            ' Each permission name passed to CheckAccess is the long form of the short session
            ' code, for example "CP" maps to "DoorParameter". Values with no case here skip the
            ' check entirely and go straight to the upload phase.
            Select Case Session("DA")
                Case "DateTime"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "DateTime") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "AlarmHoliday"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "AlarmHoliday") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "LiftAccess"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "LiftAccess") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "Holiday"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "Holiday") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "TimeZone"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "TimeZone") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "TimeSet"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "TimeSet") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "LCD"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "LCD") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CV"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "ControllerVersion") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CP"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "DoorParameter") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "CHP"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "HardwareParameter") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "UCU"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "UploadCard") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "UVU"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "UploadVisitor") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "AP"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "AlarmParameter") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "GAP"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "GlobalAntipassback") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If
                Case "FAG"
                    If Not Util.CheckAccess(Session("Role").ToString, "Upload", "FireAlarmGroup") Then
                        ASPxTimerAccess.Enabled = True
                        Exit Sub
                    End If

            End Select
        Catch ex As Exception
            ' Any exception during the check is handled like a refused permission. This includes a
            ' missing Session("Role"), where ToString on Nothing throws.
            ASPxTimerAccess.Enabled = True
            Exit Sub
        End Try

        Try
            Dim Util As New Utility
            ' UseSDK comes before the dispatch so every upload routine below runs with the SDK set
            ' up. ReleaseSDK is reached only when the chosen routine returns without throwing.
            Util.UseSDK()

            Select Case Session("DA")
                Case "DateTime"
                    UploadDateTime()
                Case "AlarmHoliday"
                    UploadAlarmHoliday()
                Case "LiftAccess"
                    UploadLiftAccess()
                Case "RackAccess"
                    UploadRackAccess()
                Case "Holiday"
                    UploadHoliday()
                Case "TimeZone"
                    UploadTimeZone()
                Case "TimeSet"
                    UploadTimeSet()
                Case "LCD"
                    UploadLCD()
                Case "CV"
                    UploadVersion()
                Case "CP"
                    ' The setting is upper-cased before the comparison, so "yes" and "Yes" both
                    ' pick the 64-bit door parameter routine. If the key is absent, ToString
                    ' throws and control goes to the Catch below.
                    If UCase(System.Configuration.ConfigurationManager.AppSettings("DoorParameter64bit").ToString) = "YES" Then
                        UploadDoorParameter64()
                    Else
                        UploadDoorParameter()
                    End If

                Case "CHP"
                    UploadHardwareParameter()
                Case "UCU"
                    If UCase(System.Configuration.ConfigurationManager.AppSettings("NormalCardExpiryDate").ToString) = "YES" Then
                        UploadUserCardExt()
                    Else
                        UploadUserCard()
                    End If
                Case "UVU"
                    UploadVisitorCard()
                Case "AP"
                    UploadAP()
                Case "GAP"
                    UploadGAP()
                Case "FAG"
                    UploadFA()
                Case "IOOutputTriggerGroup"

                Case "IOOutputType"

                Case "IOInputConfig"
                    UploadIOInputConfig()
                Case "IOOutputConfig"
                    UploadIOOutputConfig()


            End Select

            Util.ReleaseSDK()
            Util = Nothing

            ' These steps run only on success. They set the completed text, swap ASPxButton1 for
            ' ASPxButton3, and start RedirectTimer.
            progress = "Complete"
            ASPxLabel1.Text = Me.GetLocalResourceObject("String2").ToString()
            ASPxButton1.Visible = False
            ASPxButton3.Visible = True
            RedirectTimer.Enabled = True
        Catch ex As Exception
            ' The message is kept in the session with an " <Upload>" suffix so that whatever
            ' ASPxTimerErr leads to can show where the failure came from.
            Session("Error") = ex.Message.ToString() & " <Upload>"
            ASPxTimerErr.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Builds one log row per controller, plus exactly 32 input rows per controller in one shared
    ''' DPoint table. DPoint has no controller column, so rows are told apart only by position: with
    ''' 3 controllers, the rows for controller index 2 are rows 64 to 95.
    ''' </summary>
    Protected Sub UploadIOInputConfig()
        Dim DResult As New DataTable("DResult")
        DResult.Columns.Add("Log", GetType(String))
        DResult.Columns.Add("Status", GetType(String))

        Dim DR As DataRow
        Dim DPoint As New DataTable("DPoint")
        DPoint.Columns.Add("InputPoint", GetType(String))
        DPoint.Columns.Add("InputType", GetType(String))
        DPoint.Columns.Add("OutputTriggerGroup", GetType(String))
        DPoint.Columns.Add("TZ", GetType(String))

        Dim DPR As DataRow

        Dim TotRecord As Integer = 0
        Dim Breaks As Boolean = False
        Dim errorstr As String = ""
        Dim DController As DataTable
        Dim Snum As Integer
        ' The controller table is expected to have TagName, IP and DOORID columns. DOORID goes
        ' through Val, so a blank or non-numeric value becomes 0.
        DController = CType(Session("DController"), DataTable)
        Snum = 0

        ' The proxy is released in the Finally block whether or not the loop throws. It must not
        ' be used after that.
        Dim SockProxy As New FalcoCommandClient

        Try
        For C = 0 To DController.Rows.Count - 1
            DR = DResult.NewRow
            DR("Log") = DController.Rows(C).Item("TagName").ToString() & " <<" & DateTime.Now.ToString & ">>"
            DR("Status") = ""
            DResult.Rows.Add(DR)
            Dim DoorIDString As String
            ' A missing localized string only costs the progress message. It does not stop the
            ' upload.
            Try
                progress = Me.GetLocalResourceObject("String90").ToString() & " : " & DController.Rows(C).Item("TagName") & "(" & DController.Rows(C).Item("IP").ToString & ")"
            Catch ex As Exception
            End Try

            Dim IOInputData As IOInputParameterStruct
            ' Input indexes 0 to 31 are queried and stored one-based, so M = 0 becomes InputPoint
            ' 1 and M = 31 becomes InputPoint 32.
            For M = 0 To 31
                Snum = SockProxy.FalcoGetIOInputParameter(DController.Rows(C).Item("IP").ToString, _
                                                          2003, _
                                                          Val(DController.Rows(C).Item("DOORID")), _
                                                          M, _
                                                          IOInputData, _
                                                          errorstr)
                ' A nonzero return from FalcoGetIOInputParameter is taken as a failure. A row of
                ' zeros is still added so each controller always adds 32 rows and later positions
                ' stay aligned.
                If Snum <> 0 Then
                    DPR = DPoint.NewRow
                    DPR("InputPoint") = M + 1
                    DPR("InputType") = 0
                    DPR("OutputTriggerGroup") = 0
                    DPR("TZ") = 0
                    DPoint.Rows.Add(DPR)
                    Continue For
                Else
                    DPR = DPoint.NewRow
                    DPR("InputPoint") = M + 1
                    ' The numeric input type is stored as text through GetInputTypeDesc. For
                    ' example, 5 becomes "Door Sensor".
                    DPR("InputType") = GetInputTypeDesc(IOInputData.InputType)
                    DPR("OutputTriggerGroup") = IOInputData.OutPareGroup
                    DPR("TZ") = IOInputData.TimeZone
                    DPoint.Rows.Add(DPR)
                End If
            Next
        Next

        Finally
        System.Runtime.InteropServices.Marshal.ReleaseComObject(SockProxy)
        End Try
        ' These assignments come after the Finally block. If the loop throws, the exception passes
        ' the Finally block and skips them, and the callback's Catch records the error instead.
        Session("DResult") = DResult
        Session("DPoint") = DPoint
    End Sub

    ''' <summary>
    ''' Works like UploadIOInputConfig but for outputs: each controller adds a log row and 64 output
    ''' rows to one shared DPoint table. With 2 controllers that gives 128 point rows, and the
    ''' second controller's rows start at index 64.
    ''' </summary>
    Protected Sub UploadIOOutputConfig()
        Dim DResult As New DataTable("DResult")
        DResult.Columns.Add("Log", GetType(String))
        DResult.Columns.Add("Status", GetType(String))

        Dim DR As DataRow
        Dim DPoint As New DataTable("DPoint")
        DPoint.Columns.Add("OutputPoint", GetType(String))
        DPoint.Columns.Add("OutputType", GetType(String))
        DPoint.Columns.Add("MasterControl", GetType(String))
        DPoint.Columns.Add("TZ", GetType(String))

        Dim DPR As DataRow

        Dim SockProxy As New FalcoCommandClient
        Dim TotRecord As Integer = 0
        Dim isContinue As Boolean = True
        Dim errorstr As String = ""
        Dim DController As DataTable
        DController = CType(Session("DController"), DataTable)

        Dim sZoneID As String
        Dim sLift As String
        Dim sFloorID As String

        Try
        For i As Integer = 0 To DController.Rows.Count - 1
            ' The IP column is held in sZoneID and TagName in sLift. These names are used as they
            ' stand in the calls and log text below.
            sZoneID = DController.Rows(i)("IP")
            sLift = DController.Rows(i)("TagName")
            Try
                progress = Me.GetLocalResourceObject("String90").ToString() & " : " & DController.Rows(i).Item("TagName") & "(" & sZoneID & ")"
            Catch ex As Exception
            End Try
            If isContinue Then
                DR = DResult.NewRow
                DR("Log") = sLift & " <<" & DateTime.Now.ToString & ">>"
                DR("Status") = ""
                DResult.Rows.Add(DR)

                With SockProxy
                    Dim IOOutputData As IOIndOutputParameterStruct = Nothing
                    Dim OutputCount As Integer = 0
                    Dim OutputName As String = ""
                    ' Output indexes 0 to 63 are stored one-based as OutputPoint 1 to 64. A return
                    ' of 0 means the read worked.
                    For F = 0 To 63
                        If .FalcoGetIOOutputParameter(sZoneID, _
                                                      2003, _
                                                      Val(DController.Rows(i).Item("DOORID")), _
                                                      F, _
                                                      IOOutputData, _
                                                      errorstr) = 0 Then
                            DPR = DPoint.NewRow
                            DPR("OutputPoint") = F + 1
                            ' The output type is zero-padded to two digits, so 5 is stored as
                            ' "05". On failure, the else branch stores a plain 0.
                            DPR("OutputType") = Format(IOOutputData.OutputTypeID, "00")
                            ' MasterControl is always stored as the text "False" on this path,
                            ' whether or not the read worked.
                            DPR("MasterControl") = "False"
                            DPR("TZ") = IOOutputData.TimeZone
                            DPoint.Rows.Add(DPR)
                        Else
                            DPR = DPoint.NewRow
                            DPR("OutputPoint") = F + 1
                            DPR("OutputType") = 0
                            DPR("MasterControl") = "False"
                            DPR("TZ") = 0
                            DPoint.Rows.Add(DPR)
                        End If
                    Next
                End With
            Else
                DR = DResult.NewRow
                DR("Log") = Me.GetLocalResourceObject("String99").ToString + sLift + " <<" & DateTime.Now.ToString & ">>"
                DR("Status") = Me.GetLocalResourceObject("String49").ToString
                DResult.Rows.Add(DR)
            End If
        Next

        Finally
        ' Releasing the COM proxy in the Finally block frees it even when a controller call throws
        ' partway through the loop.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(SockProxy)
        End Try
        Session("DResult") = DResult
        Session("DPoint") = DPoint
    End Sub

    ''' <summary>
    ''' Maps the numeric input types 0 to 6 to fixed English labels, which are not taken from the
    ''' page resources. Any other value matches no case, so the function returns Nothing and the
    ''' InputType cell holds no description.
    ''' </summary>
    Function GetInputTypeDesc(ByVal aInputType As Integer) As String
        Select Case aInputType
            Case 0
                Return "No Activate"
            Case 1
                Return "Fire Alarm Type"
            Case 2
                Return "General Purpose Type"
            Case 3
                Return "Panic Button"
            Case 4
                Return "Alarm Input Type"
            Case 5
                Return "Door Sensor"
            Case 6
                Return "Push Button Door"
        End Select
    End Function


End Class
