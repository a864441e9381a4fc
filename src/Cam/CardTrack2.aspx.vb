Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.Security.AntiXss
Imports System.Threading

Imports VideoOS.Platform
Imports VideoOS.Platform.Admin
Imports VideoOS.Platform.Util
Imports DevExpress.Web.ASPxEditors
Imports DevExpress.Web.ASPxGridView
Imports System.Configuration

''' <summary>
''' Shows where a card was last used and passes camera connection details and camera names to client
''' script, reloading when a newer transaction appears. Page_Load reads the camera server address
''' and login from the first Table11 row. It then takes up to four newest tblTransaction rows for
''' Session("ctcardno") and looks up a camera for each in Controller, based on its unit number and
''' transaction code. The results fill four labels and are registered as script variables. On the
''' first load, the newest transaction's date-time is stored in Session("LastDateTime"). The
''' ASPxCallbackPanel1 callback compares the current newest date-time with that stored value; on a
''' change it stores the new value and enables timer. The timer's Tick writes a script that
''' navigates back to CardTrack2.aspx, which reruns the first-load path and so resets the baseline.
''' </summary>
Public Class Cam_CardTrack2

    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    '''<summary>
    '''lbllocation control.
    '''</summary>
    Protected WithEvents lbllocation As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lbllocation2 control.
    '''</summary>
    Protected WithEvents lbllocation2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lbllocation3 control.
    '''</summary>
    Protected WithEvents lbllocation3 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''lbllocation4 control.
    '''</summary>
    Protected WithEvents lbllocation4 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''TimerCallBack control.
    '''</summary>
    Protected WithEvents TimerCallBack As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''timer control.
    '''</summary>
    Protected WithEvents timer As Global.DevExpress.Web.ASPxTimer.ASPxTimer

    '''<summary>
    '''ASPxCallbackPanel1 control.
    '''</summary>
    Protected WithEvents ASPxCallbackPanel1 As Global.DevExpress.Web.ASPxCallbackPanel.ASPxCallbackPanel

    '''<summary>
    '''form3 control.
    '''</summary>
    Protected WithEvents form3 As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return Context.Profile
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

    ' set the language page based on user selection

    Protected Overrides Sub InitializeCulture()
        Dim sLanguage As String
        If Not Session("DL") = "" Then
            sLanguage = Session("DL").ToString()
        Else
            sLanguage = "en-US"
        End If
        Me.UICulture = sLanguage
        Me.Culture = sLanguage
        Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(sLanguage)
        Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(sLanguage)

        MyBase.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim cmdServer, cmd1, cmd2, cmd3, cmd As SqlCommand
        Dim cnn As SqlConnection
        Dim dr, dr1, dr2, dr3 As SqlDataReader
        Dim r As Integer
        Dim sURL As String = ""
        Dim sScript As String
        Dim sID As String = ""
        Dim sPassword As String = ""
        Dim sCamName As String = ""
        Dim sCamName2 As String = ""
        Dim sCamName3 As String = ""
        Dim sCamName4 As String = ""

        Dim sFilter As String
        Dim sController, sUnitNo, sController1, sController2, sController3 As String
        Dim sCtCardNo As String = ""
        Dim sCtUnitNo1 As String = ""
        Dim sCtUnitNo2 As String = ""
        Dim sCtUnitNo3 As String = ""
        Dim sTrCode, sTrCode1, sTrCode2, sTrCode3 As String

        sCtCardNo = ""
        ' A missing or empty session card number leaves sCtCardNo as "", and that is used as the
        ' query value.
        If Not Session("ctcardno") = "" Then
            sCtCardNo = Session("ctcardno")
        End If


        cnn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cnn.Open()


        cmdServer = New SqlCommand("Select * from Table11", cnn)
        dr = cmdServer.ExecuteReader
        If dr.Read Then
            sURL = "http://" & dr.Item("Table11_02").ToString & ":" & dr.Item("Table11_03").ToString
            sID = dr.Item("Table11_05").ToString
            sPassword = dr.Item("Table11_06").ToString
        End If
        dr.Close()

        ' TrDate and TrTime are joined as strings into TrDateTime, which the callback later
        ' compares as text. Ordering by ID DESC puts the newest transaction at position 0.
        sFilter = "SELECT TOP 4 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, " & _
            "TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransaction " & _
            "Where CardNo=@CardNo ORDER BY ID DESC"

        cmd = New SqlCommand(sFilter, cnn)
        cmd.Parameters.AddWithValue("@CardNo", sCtCardNo)
        dr = cmd.ExecuteReader

        r = 0
        ' r is the row's position, from newest to oldest. With fewer than four rows, the later
        ' controller and code variables stay Nothing and print as empty text.
        Do While dr.Read
            Select Case r
                Case 0
                    sController = dr.Item("TrController").ToString
                    sUnitNo = dr.Item("UnitNo").ToString
                    sTrCode = dr.Item("TrCode").ToString
                    ' The baseline is stored only on a first request. Postbacks and callbacks keep
                    ' the older value, so the callback can detect a newer transaction.
                    If Not Page.IsPostBack Then
                        Session("LastDateTime") = dr.Item("TrDateTime").ToString
                    End If
                Case 1
                    sController1 = dr.Item("TrController").ToString
                    sCtUnitNo1 = dr.Item("UnitNo").ToString
                    sTrCode1 = dr.Item("TrCode").ToString
                Case 2
                    sController2 = dr.Item("TrController").ToString
                    sCtUnitNo2 = dr.Item("UnitNo").ToString
                    sTrCode2 = dr.Item("TrCode").ToString
                Case 3
                    sController3 = dr.Item("TrController").ToString
                    sCtUnitNo3 = dr.Item("UnitNo").ToString
                    sTrCode3 = dr.Item("TrCode").ToString
            End Select
            r = r + 1
        Loop
        dr.Close()

        cmd1 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", cnn)
        ' Format(Val(x), "0000") pads the unit number to four digits, so "12" becomes "0012" and
        ' "" becomes "0000".
        cmd1.Parameters.AddWithValue("@UnitNo", Format(Val(sUnitNo), "0000"))
        dr1 = cmd1.ExecuteReader
        If dr1.Read Then
            ' CI or C1 selects the controller's ExitCam, and CO or C0 selects its EntryCam. Any
            ' other code leaves the camera name empty.
            If sTrCode = "CI" Or sTrCode = "C1" Then
                sCamName = dr1.Item("ExitCam").ToString
            ElseIf sTrCode = "CO" Or sTrCode = "C0" Then
                sCamName = dr1.Item("EntryCam").ToString
            End If
        End If
        dr1.Close()
        ' The same lookup repeats for the second, third and fourth rows, filling sCamName2 to
        ' sCamName4 in turn.
        cmd2 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", cnn)
        cmd2.Parameters.AddWithValue("@UnitNo", Format(Val(sCtUnitNo1), "0000"))
        dr2 = cmd2.ExecuteReader
        If dr2.Read Then
            If sTrCode1 = "CI" Or sTrCode1 = "C1" Then
                sCamName2 = dr2.Item("ExitCam").ToString
            ElseIf sTrCode1 = "CO" Or sTrCode1 = "C0" Then
                sCamName2 = dr2.Item("EntryCam").ToString
            End If
        End If
        dr2.Close()

        cmd3 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", cnn)
        cmd3.Parameters.AddWithValue("@UnitNo", Format(Val(sCtUnitNo2), "0000"))
        dr3 = cmd3.ExecuteReader
        If dr3.Read Then
            If sTrCode2 = "CI" Or sTrCode2 = "C1" Then
                sCamName3 = dr3.Item("ExitCam").ToString
            ElseIf sTrCode2 = "CO" Or sTrCode2 = "C0" Then
                sCamName3 = dr3.Item("EntryCam").ToString
            End If
        End If
        dr3.Close()

        Dim cmd4 As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", cnn)
        cmd4.Parameters.AddWithValue("@UnitNo", Format(Val(sCtUnitNo3), "0000"))
        Dim dr4 As SqlDataReader = cmd4.ExecuteReader
        If dr4.Read Then
            If sTrCode3 = "CI" Or sTrCode3 = "C1" Then
                sCamName4 = dr4.Item("ExitCam").ToString
            ElseIf sTrCode3 = "CO" Or sTrCode3 = "C0" Then
                sCamName4 = dr4.Item("EntryCam").ToString
            End If
        End If
        dr4.Close()

        cnn.Close()
        ' Each label reads "controller : camera : unit" and is HTML-encoded. The labels are filled
        ' before the SCAMNAME override below, so they always show the looked-up camera.
        lbllocation.Text = HttpUtility.HtmlEncode(sController & " : " & sCamName & " : " & sUnitNo)
        lbllocation2.Text = HttpUtility.HtmlEncode(sController1 & " : " & sCamName2 & " : " & sCtUnitNo1)
        lbllocation3.Text = HttpUtility.HtmlEncode(sController2 & " : " & sCamName3 & " : " & sCtUnitNo2)

        lbllocation4.Text = HttpUtility.HtmlEncode(sController3 & " : " & sCamName4 & " : " & sCtUnitNo3)


        ' A non-empty Session("SCAMNAME") replaces only the first camera name, and only in the
        ' script variables.
        If Not Session("SCAMNAME") = "" Then
            sCamName = Session("SCAMNAME")
        End If


        ' Each value is JavaScript-string-encoded because it is placed inside a single-quoted
        ' literal. The block is registered under the key "email".
        sScript = "<script language='javascript'>"
        sScript = sScript & "var Url = '" & HttpUtility.JavaScriptStringEncode(sURL) & "';"
        sScript = sScript & "var sID = '" & HttpUtility.JavaScriptStringEncode(sID) & "';"
        sScript = sScript & "var sPassword = '" & HttpUtility.JavaScriptStringEncode(sPassword) & "';"
        sScript = sScript & "var sCamName = '" & HttpUtility.JavaScriptStringEncode(sCamName) & "';"
        sScript = sScript & "var sCamName2 = '" & HttpUtility.JavaScriptStringEncode(sCamName2) & "';"
        sScript = sScript & "var sCamName3 = '" & HttpUtility.JavaScriptStringEncode(sCamName3) & "';"
        sScript = sScript & "var sCamName4 = '" & HttpUtility.JavaScriptStringEncode(sCamName4) & "';"
        sScript = sScript & "</script>"
        Me.Page.RegisterClientScriptBlock("email", sScript)

    End Sub

    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        Dim cnn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader
        Dim scmd As String
        Dim LastDateTime As String = ""
        Dim LastDateTime2 As String = ""
        Dim LastTime As String = ""

        cnn.Open()

        scmd = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], " & _
            "TrCode,TrController, TrName, IsAlarm, IsAcknowledged, Type, " & _
            "TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransaction " & _
            "Where CardNo=@CardNo ORDER BY ID DESC"

        cmd = New SqlCommand(scmd, cnn)
        ' Appending "" turns a missing session value into an empty string before it is used as the
        ' parameter.
        cmd.Parameters.AddWithValue("@CardNo", CStr(Session("ctcardno")) & "")
        dr = cmd.ExecuteReader
        If dr.Read Then
            LastDateTime = dr.Item("TrDateTime").ToString
        End If
        dr.Close()

        ' Convert.ToString returns "" when no baseline was stored.
        LastDateTime2 = Convert.ToString(Session("LastDateTime"))

        ' The comparison is plain string inequality. If no transaction is found, "" differs from
        ' any stored date-time and also triggers a reload.
        If LastDateTime <> LastDateTime2 Then
            Session("LastDateTime") = LastDateTime
            timer.Enabled = True
        End If

        cnn.Close()
        cnn.Dispose()

    End Sub

    Protected Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        Dim sScript As String
        ' The timer is switched off so the reload script is written only once for this tick. The
        ' navigation is a plain request, so Page_Load runs its first-load branch again.
        timer.Enabled = False

        sScript = "<script>"
        sScript = sScript & "window.location = 'CardTrack2.aspx';"
        sScript = sScript & "</script>"
        Response.Write(sScript)
        timer.Enabled = False
    End Sub

End Class
