Imports System.Data.SqlClient
Imports System.Configuration
Partial Class Cam_CardTrack
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Takes the culture name from the session value "DL" when it is non-empty, and otherwise uses
    ''' en-US. It sets both the page and thread cultures before the base call, so formatting and
    ''' resource lookup for the rest of the request follow the chosen language.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim strLanguage As String
        If Not (Session("DL") = "") Then
            strLanguage = Session("DL").ToString()
        Else
            strLanguage = "en-US"
        End If
        Me.UICulture = strLanguage
        Me.Culture = strLanguage
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(strLanguage)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strLanguage)
        MyBase.InitializeCulture()

    End Sub

    ''' <summary>
    ''' Builds the camera view for the card stored in the session. It reads the camera host, port
    ''' and login from the first Table11 row, finds the card's newest transaction, and looks up that
    ''' transaction's controller to choose a camera. It then hands all of these to the browser as
    ''' JavaScript variables.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strDefaultIPAdd As String = "http://192.168.0.19:2005"
        Dim strDefaultUser As String = ""
        Dim strDefaultPass As String = ""
        Dim strDefaultCamName As String = "[cam1] Camera 1"
        Dim strcardno As String = ""
        Dim SPControllerName As String = ""
        Dim sbcmd1 As SqlCommand
        Dim sbcmd2 As SqlCommand
        Dim str As String
        Dim strShowMessage As String

        ' A missing or empty card number leaves strcardno empty, so the transaction query below
        ' looks for CardNo equal to an empty string.
        If Not Session("ctcardno") = "" Then
            strcardno = Session("ctcardno")
        End If
        Dim sConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        sConnection.Open()

        sbcmd1 = New SqlCommand("Select * from Table11", sConnection)
        Dim reader As SqlDataReader = sbcmd1.ExecuteReader()
        ' Only the first Table11 row is used; if the table has no rows, the default URL and the
        ' empty credentials remain.
        If reader.Read() Then
            strDefaultIPAdd = "http://" & reader("Table11_02").ToString() & ":" & reader("Table11_03").ToString
            strDefaultUser = reader("Table11_05").ToString()
            strDefaultPass = reader("Table11_06").ToString()
        End If
        reader.Close()
        str = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo" & _
      " FROM tblTransaction Where CardNo=@CardNo ORDER BY ID DESC"
        sbcmd2 = New SqlCommand(str, sConnection)
        sbcmd2.Parameters.AddWithValue("@CardNo", strcardno)
        reader = sbcmd2.ExecuteReader()
        Dim SPCardReader As String
        Dim SPCardUnit As String
        Dim FacCode As String

        ' TOP 1 combined with ORDER BY ID DESC returns the card's latest transaction. LastDateTime
        ' is stored only on the first, non-postback load, so later callbacks compare against the
        ' transaction the page first showed.
        If reader.Read() Then
            SPCardReader = reader("TrController").ToString()
            SPCardUnit = reader("UnitNo").ToString()
            FacCode = reader("TrCode").ToString()
            If Not Me.Page.IsPostBack Then
                Session("LastDateTime") = reader("TrDateTime").ToString()
            End If
        End If
        reader.Close()

        ' Val turns the unit text into a number and Format pads it to four digits, so "12" becomes
        ' "0012" to match the Controller.UnitNo text.
        sbcmd2 = New SqlCommand("Select * from Controller where UnitNo='" & Format(Val(SPCardUnit), "0000") & "'", sConnection)

        reader = sbcmd2.ExecuteReader()
        If reader.Read() Then
            ' A code of CI or C1 takes the controller's ExitCam, and CO or C0 takes its EntryCam.
            ' Any other code, or a missing controller row, keeps the default camera name.
            If FacCode = "CI" Or FacCode = "C1" Then
                strDefaultCamName = reader("ExitCam").ToString()
            ElseIf FacCode = "CO" Or FacCode = "C0" Then
                strDefaultCamName = reader("EntryCam").ToString()
            End If
        End If
        reader.Close()
        sConnection.Close()
        ' The label is set before the SCAMNAME override below, so the label can name a different
        ' camera from the one sent to the script.
        lbllocation.Text = Server.HtmlEncode(SPCardReader & " : " & strDefaultCamName & " : " & SPCardUnit)

        ' A non-empty SCAMNAME session value replaces the camera chosen from the data.
        If Not Session("SCAMNAME") = "" Then
            strDefaultCamName = Session("SCAMNAME")
        End If

        ' Each value is written inside single quotes, and JsString escapes it so that quotes,
        ' backslashes and angle brackets in the data cannot end the literal or the script element.
        strShowMessage = "<script language='javascript'>"
        strShowMessage += "var Url = '" + JsString(strDefaultIPAdd) + "';"
        strShowMessage += "var sID = '" + JsString(strDefaultUser) + "';"
        strShowMessage += "var sPassword = '" + JsString(strDefaultPass) + "';"
        strShowMessage += "var sCamName = '" + JsString(strDefaultCamName) + "';"

        strShowMessage += "</script>"
        Page.RegisterClientScriptBlock("SetVar", strShowMessage)

    End Sub

    Private Shared Function JsString(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder(value.Length)
        For Each c As Char In value
            Dim code As Integer = AscW(c)
            If code < 32 OrElse code = &H2028 OrElse code = &H2029 OrElse c = "\"c OrElse c = "'"c OrElse c = """"c OrElse c = "<"c OrElse c = ">"c OrElse c = "&"c Then
                sb.Append("\u").Append(code.ToString("x4"))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Polls for a new transaction for the card. It rereads the latest TrDateTime and compares it
    ''' with the session's LastDateTime. When they differ, it stores the new value and enables the
    ''' timer, whose tick reloads the page. With no matching row the current value is "", which
    ''' counts as a change only once.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        Dim sConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim str As String
        Dim sbcmd1 As SqlCommand
        Dim strCurrentTrDate As String = ""
        Dim strLastTrDate As String = ""
        str = ""
        sConnection.Open()
        str = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo" & _
      " FROM tblTransaction Where CardNo=@CardNo ORDER BY ID DESC"
        sbcmd1 = New SqlCommand(str, sConnection)
        sbcmd1.Parameters.AddWithValue("@CardNo", Convert.ToString(Session("ctcardno")))
        Dim reader As SqlDataReader = sbcmd1.ExecuteReader()
        Dim blnRefresh As Boolean = False
        If reader.Read() Then
            strCurrentTrDate = reader("TrDateTime").ToString()
        End If
        reader.Close()

        strLastTrDate = Convert.ToString(Session("LastDateTime"))

        If Not (strCurrentTrDate = strLastTrDate) Then
            blnRefresh = True
            Session("LastDateTime") = strCurrentTrDate
        End If
        sConnection.Close()
        sConnection.Dispose()
        If blnRefresh = True Then
            timer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Turns the timer off and writes a script that sends the browser to CardTrack.aspx. Page_Load
    ''' then runs as a fresh request and stores the new LastDateTime.
    ''' </summary>
    Protected Sub timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer.Tick

        timer.Enabled = False

        Dim strScript As String = "<script>"
        strScript += "window.location = 'CardTrack.aspx';"
        strScript += "</script>"
        Response.Write(strScript)
        timer.Enabled = False


    End Sub

End Class
