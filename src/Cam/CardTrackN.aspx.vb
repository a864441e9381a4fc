Imports System.Data.SqlClient
Imports System.Configuration

Partial Class Cam_CardTrackN
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Builds the live view for the card in Session("ctcardno"). It reads the card's latest
    ''' transaction, picks a camera from the controller that reported it, looks up that camera's
    ''' server details, and hands them to client script as JavaScript variables. The defaults
    ''' declared here remain whenever a lookup finds no row.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        Dim IP As String = "10.0.0.103"
        Dim sPort As String = "5150"
        Dim sCamID As String = "0"
        Dim sID As String = ""
        Dim sPassword As String = ""
        Dim sCamName As String = "axis1"

        Dim deviceName As String
        Dim TrCode As String
        Dim UnitNo As String

        Dim cn As SqlConnection
        Dim cmd As SqlCommand

        Dim sSQL As String

        Dim cardno As String = ""
        Dim lastID As String = ""

        Dim dr As SqlDataReader

        ' If the session value is Nothing or empty, cardno stays "" and the query searches for an
        ' empty card number.
        If Not (Session("ctcardno") = "") Then
            cardno = Session("ctcardno")
        End If


        cn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()

        sSQL = "SELECT TOP 1 ID, TrDate, TrTime,"
        sSQL = sSQL & "TrDate+' '+TrTime as TrDateTime,"
        sSQL = sSQL & " CardNo, UnitNo, [Transaction], TrCode,"
        sSQL = sSQL & " TrController, TrName, IsAlarm, IsAcknowledged,"
        sSQL = sSQL & " Type, TrCamTag,"
        sSQL = sSQL & " TransacReason,TrCurrentPtr, TrFilename, TrPlateNo"
        sSQL = sSQL & " FROM tblTransaction"
        sSQL = sSQL & " Where CardNo=@CardNo"
        sSQL = sSQL & " ORDER BY ID DESC"


        cmd = New SqlCommand(sSQL, cn)
        cmd.Parameters.AddWithValue("@CardNo", cardno)

        dr = cmd.ExecuteReader
        ' TOP 1 with ORDER BY ID DESC returns the card's newest transaction.
        If dr.Read Then
            deviceName = dr("TrController").ToString
            UnitNo = dr("UnitNo").ToString
            TrCode = dr("TrCode").ToString


            ' Only the first load records the newest timestamp. The callback compares against it
            ' to detect a new transaction.
            If Not Page.IsPostBack Then
                Session("LastDateTime") = dr("TrDateTime").ToString
            End If

        End If

        dr.Close()

        '1. Get Entry & exit device
        cmd = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", cn)
        ' Val and Format pad the unit number to four digits, so "12" becomes "0012". An empty
        ' value, or text with no leading digits, gives "0000".
        cmd.Parameters.AddWithValue("@UnitNo", Format(Val(UnitNo), "0000"))

        dr = cmd.ExecuteReader
        If dr.Read Then

            ' A CI or C1 code selects the controller's exit camera, and a CO or C0 code its entry
            ' camera. Any other code keeps the default camera name.
            If TrCode = "CI" Or TrCode = "C1" Then
                sCamName = dr("ExitCam").ToString

            ElseIf TrCode = "CO" Or TrCode = "C0" Then
                sCamName = dr("EntryCam").ToString
            End If
        End If
        dr.Close()


        '2. Get Cam Section
        cmd = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", cn)
        ' The join maps the camera name to its server row. Table11 supplies the address, port and
        ' login values, and Table16_03 supplies the camera ID passed to the script.
        cmd.Parameters.AddWithValue("@CamName", sCamName)
        dr = cmd.ExecuteReader
        If dr.Read Then
            IP = dr("Table11_02").ToString
            sPort = dr("Table11_03").ToString
            sCamID = dr("Table16_03").ToString
            sID = dr("Table11_05").ToString
            sPassword = dr("Table11_06").ToString
        End If

        dr.Close()

        cn.Close()

        ' The label shows the camera chosen by the lookups, before the session override below.
        ' HtmlEncode stops the name from being read as markup.
        lbllocation.Text = "Name : " + Server.HtmlEncode(sCamName)


        '3. Show Site
        If Not (Session("SCAMNAME") = "") Then
            ' A name in Session("SCAMNAME") replaces the camera name given to the script, but the
            ' label keeps the looked-up name.
            sCamName = Session("SCAMNAME")
        End If

        Dim script As String


        script = "<script language='javascript'>"
        ' Each value goes through JsString so it cannot end the single-quoted literal or close the
        ' script block.
        script = script + "var sIP = '" + JsString(IP) + "';"
        script = script + "var sPort = '" + JsString(sPort) + "';"
        script = script + "var sCamID = '" + JsString(sCamID) + "';"
        script = script + "var sID = '" + JsString(sID) + "';"
        script = script + "var sPassword = '" + JsString(sPassword) + "';"
        script = script + "var sCamName = '" + JsString(sCamName) + "';"

        script = script + "</script>"


        ' The "SetVar" key means the block is registered only once per request.
        Page.RegisterClientScriptBlock("SetVar", script)
    End Sub

    Private Shared Function JsString(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In value
            Dim code As Integer = AscW(c)
            If code < 32 OrElse "\'""<>&".IndexOf(c) >= 0 OrElse code = &H2028 OrElse code = &H2029 Then
                sb.Append("\u").Append(code.ToString("x4"))
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Polled callback. It rereads the newest transaction time for the card, and if that differs
    ''' from Session("LastDateTime") it stores the new time and enables the timer, which triggers a
    ''' reload. No row gives an empty time, which counts as a change unless the stored time is also
    ''' empty.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim sSQL As String

        Dim dr As SqlDataReader

        Dim TrDateTime As String = ""
        Dim LastDateTime As String = ""
        Dim cardno As String

        cardno = ""


        cn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        cn.Open()
        sSQL = "SELECT TOP 1 ID, TrDate, TrTime,"
        sSQL = sSQL & "TrDate+' '+TrTime as TrDateTime,"
        sSQL = sSQL & " CardNo, UnitNo, [Transaction], TrCode,"
        sSQL = sSQL & " TrController, TrName, IsAlarm, IsAcknowledged,"
        sSQL = sSQL & " Type, TrCamTag,"
        sSQL = sSQL & " TransacReason,TrCurrentPtr, TrFilename, TrPlateNo"
        sSQL = sSQL & " FROM tblTransaction"
        sSQL = sSQL & " Where CardNo=@CardNo"
        sSQL = sSQL & " ORDER BY ID DESC"


        cmd = New SqlCommand(sSQL, cn)
        cmd.Parameters.AddWithValue("@CardNo", Convert.ToString(Session("ctcardno")))

        dr = cmd.ExecuteReader
        If dr.Read Then
            TrDateTime = dr("TrDateTime").ToString

        End If

        dr.Close()


        LastDateTime = Convert.ToString(Session("LastDateTime"))

        If TrDateTime <> LastDateTime Then
            Session("LastDateTime") = TrDateTime
            timer.Enabled = True
        End If

        cn.Close()
        cn.Dispose()

    End Sub

    ''' <summary>
    ''' Turns the timer off and writes a script that reloads this page, so a fresh Page_Load picks
    ''' the camera for the new transaction.
    ''' </summary>
    Protected Sub timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer.Tick
        timer.Enabled = False
        Dim script As String = "<script>"
        script = script & "window.location = 'CardTrackN.aspx';"
        script = script & "</script>"
        Response.Write(script)
        timer.Enabled = False


    End Sub


End Class
