Imports System
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Threading
Imports System.Globalization


Partial Public Class CamWatch
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before Load, so the culture chosen here governs resources and formatting for the whole
    ''' request. It uses Session("DL") and falls back to "en-US" when that value is missing or
    ''' empty. An unrecognised culture name throws.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()

        Dim Lang As String
        If Not Session("DL") = "" Then
            Lang = Session("DL").ToString
        Else
            Lang = "en-US"
        End If
        UICulture = Lang
        Culture = Lang
        Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Lang)
        Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Lang)
        MyBase.InitializeCulture()

    End Sub

    ''' <summary>
    ''' Fills the fields from session values written by the callback below. It then resolves
    ''' connection details for the entry camera and exposes them, along with all the camera names,
    ''' to client script.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtCardNo.Text = Session("wCardNo")
        txtName.Text = Session("wName")
        txtEntry.Text = Session("wEntry")
        TxtExit.Text = Session("wExit")
        txtDoor.Text = Session("wDoor")

        ' These initial values are what reaches the script when no database row matches the entry
        ' camera name.
        Dim PrivateIP As String = "http://192.168.0.9:2005"
        Dim PrivatePort As String
        Dim PlayerID As String = "PLAYER_ID"
        Dim PlayerPassword As String = "PLAYER_PASSWORD"
        Dim CamName As String
        Dim CamName2 As String
        Dim CamName3 As String
        Dim ExitCam As String
        Dim ExitCam1 As String
        Dim ExitCam2 As String

        CamName = ""
        CamName2 = ""
        CamName3 = ""
        ExitCam = ""
        ExitCam1 = ""
        ExitCam2 = ""

        ' A missing session value compares equal to "", so each camera local keeps its empty
        ' default.
        If Not Session("wCamName") = "" Then
            CamName = Session("wCamName")
        End If
        If Not Session("wCamName2") = "" Then
            CamName2 = Session("wCamName2")
        End If
        If Not Session("wCamName3") = "" Then
            CamName3 = Session("wCamName3")
        End If


        If Not Session("wExitCam") = "" Then
            ExitCam = Session("wExitCam")
        End If
        If Not Session("wExitCam1") = "" Then
            ExitCam1 = Session("wExitCam1")
        End If
        If Not Session("wExitCam2") = "" Then
            ExitCam2 = Session("wExitCam2")
        End If


        Dim conn2 As SqlConnection
        Dim sqlcmd2 As SqlCommand
        conn2 = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        conn2.Open()
        ' Only the entry camera name is looked up. The exit and extra camera names are passed to
        ' the client unchanged.
        sqlcmd2 = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", conn2)
        sqlcmd2.Parameters.AddWithValue("@CamName", CamName)
        Dim dr2 As SqlDataReader
        dr2 = sqlcmd2.ExecuteReader
        If dr2.Read Then
            PrivateIP = "http://" & dr2("Table11_02").ToString() & ":" & dr2("Table11_03").ToString()
            PlayerID = dr2("Table11_05").ToString()
            PlayerPassword = dr2("Table11_06").ToString()
        End If
        dr2.Close()
        conn2.Close()


        Dim ScriptStmt As String
        ScriptStmt = "<script language='javascript'>"
        ScriptStmt = ScriptStmt & "var sTime = '" & JsString(Session("wTime")) & "';"
        ScriptStmt = ScriptStmt & "var Url = '" & JsString(PrivateIP) & "';"
        ScriptStmt = ScriptStmt & "var sID = '" & JsString(PlayerID) & "';"
        ScriptStmt = ScriptStmt & "var sPassword = '" & JsString(PlayerPassword) & "';"
        ScriptStmt = ScriptStmt & "var sCamName = '" & JsString(CamName) & "';"
        ScriptStmt = ScriptStmt & "var sCamName2 = '" & JsString(CamName2) & "';"
        ScriptStmt = ScriptStmt & "var sCamName3 = '" & JsString(CamName3) & "';"
        ScriptStmt = ScriptStmt & "var sExitCam = '" & JsString(ExitCam) & "';"
        ' The client names are shifted by one: ExitCam1 is emitted as sExitCam2 and ExitCam2 as
        ' sExitCam3.
        ScriptStmt = ScriptStmt & "var sExitCam2 = '" & JsString(ExitCam1) & "';"
        ScriptStmt = ScriptStmt & "var sExitCam3 = '" & JsString(ExitCam2) & "';"

        ScriptStmt = ScriptStmt & "</script>"
        Page.RegisterClientScriptBlock("SetVar", ScriptStmt)

    End Sub

    Private Shared Function JsString(ByVal value As Object) As String
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In Convert.ToString(value)
            Dim code As Integer = AscW(c)
            If c = "\"c Then
                sb.Append("\\")
            ElseIf code < 32 OrElse code = &H2028 OrElse code = &H2029 OrElse c = "'"c OrElse c = """"c OrElse c = "<"c OrElse c = ">"c OrElse c = "&"c Then
                sb.Append(String.Format("\u{0:x4}", code))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Disables the timer before redirecting, so one detected transaction causes one reload. The
    ''' reload runs Page_Load again, which picks up the session values stored by the callback.
    ''' </summary>
    Protected Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick

        timer.Enabled = False

        Dim ScriptStmt As String
        ScriptStmt = "<script>"
        ScriptStmt = ScriptStmt & "window.location = 'CamWatch.aspx';"
        ScriptStmt = ScriptStmt & "</script>"
        Response.Write(ScriptStmt)
        timer.Enabled = False
    End Sub

    ''' <summary>
    ''' Polls for the newest transaction with code C1 or CI, taking the highest ID. When that
    ''' transaction is new, it stores its details in session, finds the unit's entry camera and the
    ''' same card's latest C0/CO entry time, then arms the timer to reload the page.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        Dim conn1 As SqlConnection
        conn1 = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try

        Dim strTrDateTime, strController As String
        Dim strCardNo As String
        Dim strName As String
        Dim strUnitNo As String

        strTrDateTime = ""
        strUnitNo = ""
        conn1.Open()
        Dim cmd1 As SqlCommand
        Dim strSQL As String
        ' TrDate and TrTime are joined with a space. The combined text serves as the identity of
        ' the last transaction seen.
        strSQL = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransaction Where (TrCode='C1' Or TrCode='CI') ORDER BY ID DESC"
        cmd1 = New SqlCommand(strSQL, conn1)
        Dim dr1 As SqlDataReader
        dr1 = cmd1.ExecuteReader
        If dr1.Read Then
            strTrDateTime = dr1("TrDateTime").ToString()
            strCardNo = dr1("CardNo").ToString()
            strName = dr1("TrName").ToString()
            strController = dr1("TrController").ToString()
            strUnitNo = dr1("UnitNo").ToString()
        End If
        dr1.Close()

        ' Session("wExit") holds the last processed transaction time, so the same row is not
        ' handled twice. When no row is found and wExit is unset, both sides are "" and nothing
        ' changes.
        If Not strTrDateTime = Convert.ToString(Session("wExit")) Then
            Session("wCardNo") = strCardNo
            Session("wName") = strName
            Session("wDoor") = strController
            Session("wExit") = strTrDateTime

            Dim ss As SqlCommand
            Dim strSQL1 As String
            ss = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", conn1)
            ss.Parameters.AddWithValue("@UnitNo", strUnitNo)
            dr1 = ss.ExecuteReader
            If dr1.Read Then
                Session("wCamName") = dr1("EntryCam").ToString()
            End If
            dr1.Close()

            strSQL1 = "SELECT TOP 1 ID, TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, TrCode FROM tblTransaction Where UnitNo=@UnitNo AND CardNo=@CardNo AND (TrCode='C0' Or TrCode='CO') ORDER BY ID DESC"
            ss = New SqlCommand(strSQL1, conn1)
            ss.Parameters.AddWithValue("@UnitNo", strUnitNo)
            ' strCardNo stays Nothing if the first query returned no row. The If substitutes "" so
            ' the parameter always carries a value.
            ss.Parameters.AddWithValue("@CardNo", If(strCardNo, ""))
            dr1 = ss.ExecuteReader
            If dr1.Read Then
                ' wTime is the session value CamPlayBackG reads to build its playback window. Here
                ' it is set to the entry time, not the exit time.
                Session("wEntry") = dr1("TrDateTime").ToString()
                Session("wTime") = dr1("TrDateTime").ToString()
            End If
            dr1.Close()

            conn1.Close()

            ' Enabling the timer makes the next tick reload the page, so the new session values
            ' are shown.
            timer.Enabled = True


        End If
        ' This close covers the branch where no new transaction was found. Closing an already
        ' closed connection does nothing, and Dispose in Finally runs even when a query throws.
        conn1.Close()
        Finally
        conn1.Dispose()
        End Try
    End Sub

End Class
