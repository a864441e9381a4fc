Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports DevExpress.Web.ASPxEditors


''' <summary>
''' Page that shows the latest card event held in session and passes camera connection details,
''' camera IDs and a playback time window to client script as global variables; a callback panel
''' polls for new events and a timer reloads the page to show them.
''' </summary>
Public Class CamWatchN
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on every request, postbacks and callbacks included; the labels are translated only on
    ''' the first load because view state keeps their text afterwards.
    ''' </summary>
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If (Not (Page.IsPostBack)) Then
            If Session("DL") = "pt-BR" Then
                lbl1.Text = "Porta :"
                lbl2.Text = "Nome :"
                lbl3.Text = "No Cartao :"
                lbl4.Text = "Horario de Entrada :"
                lbl5.Text = "Horario de Saida :"
            End If
        End If
        ' Refilled from session on each request, so values the callback stores appear once the
        ' page is reloaded.
        txtCardNo.Text = Session("wCardNo")
        txtName.Text = Session("wName")
        txtEntry.Text = Session("wEntry")
        TxtExit.Text = Session("wExit")
        txtDoor.Text = Session("wDoor")


        ' Defaults used when the primary camera lookup below finds no row; an ID left at 0 means
        ' its camera name was not found.
        Dim camranIp As String = "10.0.0.103"
        Dim camranPort As String = "5150"
        Dim camranPlaybackPort As String = "5160"
        Dim cameraID As Integer = 0
        Dim exitCamID As Integer = 0
        Dim cameraID1 As Integer = 0
        Dim exitCamID1 As Integer = 0
        Dim cameraID2 As Integer = 0
        Dim exitCamID2 As Integer = 0
        Dim username As String = ""
        Dim password As String = ""
        Dim cameraName As String = "axis1"
        Dim cameraName1 As String = "axis1"
        Dim cameraName2 As String = "axis1"
        Dim exitCam As String = ""
        Dim exitCam1 As String = ""
        Dim exitCam2 As String = ""

        'PRIMARY CAMERA NAME
        If Not (Session("wCamName") = "") Then
            cameraName = Session("wCamName")
        End If
        'PRIMARY CAMERA EXIT
        If Not (Session("wExitCam") = "") Then
            exitCam = Session("wExitCam")
        End If
        'SECONDARY CAMERA NAME
        If Not (Session("wCamName1") = "") Then
            cameraName1 = Session("wCamName1")
        End If
        'SECONDARY CAMERA EXIT
        If Not (Session("wExitCam1") = "") Then
            exitCam1 = Session("wExitCam1")
        End If
        'TERTIARY CAMERA NAME
        If Not (Session("wCamName2") = "") Then
            cameraName2 = Session("wCamName2")
        End If
        'TERTIARY CAMERA EXIT
        If Not (Session("wExitCam2") = "") Then
            exitCam2 = Session("wExitCam2")
        End If

        ' wEntry must hold a parseable date and time, or CDate throws before any lookup runs.
        Dim dt As DateTime = CDate(Session("wEntry"))
        Dim v_entryTime As String = Format(dt, "yyyyMMddHHmmss")
        ' The playback window is one second long; an entry at 09:15:59 gives an end stamp ending
        ' in 091600.
        Dim v_exitTime As String = Format(dt.AddSeconds(1), "yyyyMMddHHmmss")

        Dim conn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim cmd As SqlCommand
        Dim cmd1 As SqlCommand
        Dim cmd2 As SqlCommand
        Dim cmd3 As SqlCommand
        Dim cmd4 As SqlCommand
        Dim cmd5 As SqlCommand
        Dim reader As SqlDataReader

        ' All six lookups share this connection one after another, and each reader is closed
        ' before the next command runs, because a connection without multiple active result sets
        ' allows only one open reader.
        conn.Open()
        ' Joins the two tables on their first columns and matches the camera name; only the first
        ' row is read, and this lookup alone also supplies the address, ports and credentials.
        cmd = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@camName", conn)
        cmd.Parameters.AddWithValue("@camName", cameraName)
        reader = cmd.ExecuteReader()
        If reader.Read() Then
            camranIp = reader("Table11_02").ToString
            camranPort = reader("Table11_03").ToString
            camranPlaybackPort = reader("Table11_04").ToString
            username = reader("Table11_05").ToString
            password = reader("Table11_06").ToString
            ' The text is converted to Integer on assignment, so a non-numeric value throws.
            cameraID = reader("Table16_03").ToString
        End If
        reader.Close()

        ' The exit and secondary lookups reuse the same query but keep only the camera ID; an
        ' empty name normally matches no row and leaves the ID at 0.
        cmd1 = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@camName", conn)
        cmd1.Parameters.AddWithValue("@camName", exitCam)
        reader = cmd1.ExecuteReader()
        If reader.Read() Then
            exitCamID = reader("Table16_03").ToString
        End If
        reader.Close()

        cmd2 = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@camName", conn)
        cmd2.Parameters.AddWithValue("@camName", cameraName1)
        reader = cmd2.ExecuteReader()
        If reader.Read() Then
            cameraID1 = reader("Table16_03").ToString
        End If
        reader.Close()

        cmd3 = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@camName", conn)
        cmd3.Parameters.AddWithValue("@camName", exitCam1)
        reader = cmd3.ExecuteReader()
        If reader.Read() Then
            exitCamID1 = reader("Table16_03").ToString
        End If
        reader.Close()

        cmd4 = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@camName", conn)
        cmd4.Parameters.AddWithValue("@camName", cameraName2)
        reader = cmd4.ExecuteReader()
        If reader.Read() Then
            cameraID2 = reader("Table16_03").ToString
        End If
        reader.Close()

        cmd5 = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@camName", conn)
        cmd5.Parameters.AddWithValue("@camName", exitCam2)
        reader = cmd5.ExecuteReader()
        If reader.Read() Then
            exitCamID2 = reader("Table16_03").ToString
        End If
        reader.Close()
        conn.Close()


        Dim add_bin_to_dec As String
        add_bin_to_dec = "00000000000000000000000000000000"
        Dim va As String
        Dim vb As String
        Dim vc As String
        ' Builds a "1" followed by ID zeros, so each ID becomes one set bit: ID 3 gives "1000",
        ' which converts to 8, and ID 0 gives 1. IDs must be 0 to 32, or Substring throws.
        va = Bin_To_Dec("1" & add_bin_to_dec.Substring(0, exitCamID))
        vb = Bin_To_Dec("1" & add_bin_to_dec.Substring(0, exitCamID1))
        vc = Bin_To_Dec("1" & add_bin_to_dec.Substring(0, exitCamID2))

        ' Every variable is a global string in a single script block, so client code can read them
        ' by name.
        Dim sScript As String = "<script language='javascript'>"
        sScript += "var StartTime = '" & v_entryTime & "';"
        sScript += "var EndTime = '" & v_exitTime & "';"
        sScript += "var sIP = '" + JsString(camranIp) + "';"
        sScript += "var sPort = '" + JsString(camranPort) + "';"
        sScript += "var sPlayBackPort = '" + JsString(camranPlaybackPort) + "';"
        ' IDs and bit values are digits only, so they skip JsString; text from session or the
        ' database goes through JsString.
        sScript += "var sCamID = '" & cameraID & "';"
        sScript += "var sExitCamID = '" + va & "';"
        sScript += "var sCamID1 = '" & cameraID1 & "';"
        sScript += "var sExitCamID1 = '" + vb & "';"
        sScript += "var sCamID2 = '" & cameraID2 & "';"
        sScript += "var sExitCamID2 = '" + vc & "';"
        sScript += "var sID = '" + JsString(username) + "';"
        sScript += "var sPassword = '" + JsString(password) + "';"
        sScript += "var sCamName = '" + JsString(cameraName) + "';"
        sScript += "var sExitCam = '" + JsString(exitCam) + "';"
        sScript += "var sCamName1 = '" + JsString(cameraName1) + "';"
        sScript += "var sExitCam1 = '" + JsString(exitCam1) + "';"
        sScript += "var sCamName2 = '" + JsString(cameraName2) + "';"
        sScript += "var sExitCam2 = '" + JsString(exitCam2) + "';"

        sScript += "</script>"
        ' Registered under the key "SetVar", so the block is emitted once per response even if
        ' this runs again.
        Page.RegisterClientScriptBlock("SetVar", sScript)
    End Sub

    ''' <summary>
    ''' Runs once per enable. It writes a script that navigates to this page, which makes a fresh
    ''' non-postback load that reads the updated session values.
    ''' </summary>
    Protected Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        timer.Enabled = False

        Dim script As String = "<script>"
        script += "window.location = 'CamWatchN.aspx';"
        script += "</script>"
        Response.Write(script)
        timer.Enabled = False

    End Sub
    ''' <summary>
    ''' Fetches the newest entry-type transaction and, only when its time differs from the stored
    ''' wExit, copies the card, name, controller and camera details into session and arms the timer
    ''' to reload the page.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(source As Object, e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        Dim cardNo As String
        Dim conn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim controller As String
        Dim v_Entry As String = ""
        Dim camID As String = ""

        conn.Open()
        Dim cmd As SqlCommand
        ' Takes the highest-ID row with code C1 or CI, and builds TrDateTime by joining the date
        ' and time text with a space.
        Dim sql As String = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransaction Where (TrCode='C1' Or TrCode='CI') ORDER BY ID DESC"
        Dim v_name As String
        cmd = New SqlCommand(sql, conn)
        Dim reader As SqlDataReader = cmd.ExecuteReader()
        If ((reader).Read()) Then
            v_Entry = reader("TrDateTime").ToString
            cardNo = reader("CardNo").ToString
            v_name = reader("TrName").ToString
            controller = reader("TrController").ToString
            camID = reader("UnitNo").ToString
        End If
        reader.Close()


        ' If no row was found, v_Entry stays empty and an unset wExit compares equal to it, so
        ' session is left unchanged.
        If (v_Entry <> CStr(Session("wExit"))) Then
            Session("wCardNo") = cardNo
            Session("wName") = v_name
            Session("wDoor") = controller
            Session("wExit") = v_Entry

            Dim Cmdsql1 As SqlCommand
            Dim sql1 As String
            Dim Cmd2 As SqlCommand
            ' wCamName is replaced only when a Controller row matches the unit; otherwise it keeps
            ' the previous camera.
            Cmd2 = New SqlCommand("Select * from Controller where UnitNo=@unitNo", conn)
            Cmd2.Parameters.AddWithValue("@unitNo", camID)
            reader = Cmd2.ExecuteReader()
            If reader.Read() Then
                Session("wCamName") = reader("EntryCam").ToString
            End If
            reader.Close()

            ' Finds the latest C0 or CO transaction for the same unit and card, and its time
            ' becomes wEntry, the start of the playback window.
            sql1 = "SELECT TOP 1 ID, TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, TrCode FROM tblTransaction Where UnitNo=@unitNo AND CardNo=@cardNo AND (TrCode='C0' Or TrCode='CO') ORDER BY ID DESC"

            Cmdsql1 = New SqlCommand(sql1, conn)
            Cmdsql1.Parameters.AddWithValue("@unitNo", camID)
            ' cardNo is Nothing when no row was read, so an empty string is sent instead.
            Cmdsql1.Parameters.AddWithValue("@cardNo", If(cardNo, ""))
            reader = Cmdsql1.ExecuteReader()

            If ((reader).Read()) Then
                Session("wEntry") = reader("TrDateTime").ToString
                Session("wTime") = reader("TrDateTime").ToString
            End If
            reader.Close()
            conn.Close()
            ' The timer only fires after this callback has finished, so the reload sees the
            ' session values written above.
            timer.Enabled = True
        End If
        conn.Close()
        conn.Dispose()
    End Sub
    Private Function JsString(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder(value.Length)
        For Each c As Char In value
            If Char.IsLetterOrDigit(c) OrElse c = " "c OrElse c = "."c OrElse c = "-"c OrElse c = "_"c OrElse c = ":"c Then
                sb.Append(c)
            Else
                sb.Append("\u").Append(Convert.ToInt32(c).ToString("x4"))
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Reads Bin from right to left and adds 2^(position-1) for each non-zero digit, returning the
    ''' Double total as an untyped result.
    ''' </summary>
    Function Bin_To_Dec(Bin As String)
        Dim Y As Double
        Y = 0
        Dim bn As Integer = Len(Bin)
        Dim Num As Integer = 0
        Dim I As Integer = 0

        For I = 1 To bn
            Num = Val(Mid(Bin, bn, 1))
            bn = bn - 1
            If Num <> 0 Then
                Y = Y + 2 ^ (I - 1)
            End If
        Next

        Bin_To_Dec = Y
    End Function

End Class
