Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web

Partial Class TransactionLive
    Inherits System.Web.UI.Page

    Protected ModCam As Boolean = False
    ''' <summary>
    ''' Assigned only by CheckCamServer and exposed through SystemInfo. A page instance lives for
    ''' one request, so it is Nothing until that method runs during the current request.
    ''' </summary>
    Private _systemInfo As VideoOS.Sdk.SystemInformation.SystemInfo


    ''' <summary>
    ''' Picks the request culture from the session key DL and falls back to en-US. The session value
    ''' is compared as an Object, so a missing key (Nothing) also equals "" and takes the fallback.
    ''' A name that is not a valid culture makes the CultureInfo calls throw.
    ''' </summary>
    Protected Overloads Overrides Sub InitializeCulture()
        Dim lang As String = Nothing
        If Not Session("DL") = "" Then
            lang = Session("DL").ToString()
        Else
            lang = "en-US"
        End If


        UICulture = lang
        Culture = lang
        ' CreateSpecificCulture turns a neutral name into a specific culture for number and date
        ' formatting (for example "fr" becomes "fr-FR"). The UI culture on the next statement
        ' accepts the name as given, neutral or not.
        Threading.Thread.CurrentThread.CurrentCulture = _
            System.Globalization.CultureInfo.CreateSpecificCulture(lang)
        Threading.Thread.CurrentThread.CurrentUICulture = _
             New System.Globalization.CultureInfo(lang)

        MyBase.InitializeCulture()

    End Sub

    ''' <summary>
    ''' The grid is rebound on every request, postbacks included, so that FocusedRowIndex and
    ''' GetRowValues in the button handlers can read the rows of the current query.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        BindGrid()
        If Not Page.IsPostBack Then
            Page.RegisterStartupScript("MyScript", "<script language=javascript>function DelayFun() {  }</script>")
            ' These client-side handlers disable the timer object while a mouse button is held
            ' down on the grid. On release they re-enable it with the shorter interval of 500.
            DataGrid.Attributes("onmousedown") = "timer.SetEnabled(false);timer.SetInterval(2000);"
            DataGrid.Attributes("onmouseup") = "timer.SetInterval(500);timer.SetEnabled(true);"
            Dim Ut As New Utility
            ' When the Utility check fails, all four camera buttons are hidden on first load.
            ' ViewState keeps them hidden on later postbacks, so the check is not repeated.
            If Not Ut.CheckVideo Then btnPopLive.Visible = False : btnPopPlayBack.Visible = False : btnPopWatch.Visible = False : BtnCardTrack.Visible = False
            Ut = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs the SQL text held in session under TGSQL against the ConnStr database and binds the
    ''' filled DataSet to the grid. The DataSet's single table is named Transaction2. Any failure,
    ''' including a missing session query, is written to the trace log, and the grid stays unbound
    ''' for this request instead of raising an error page.
    ''' </summary>
    Sub BindGrid()
        Try
            Dim objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Dim strSQL = CType(Session("TGSQL"), String)
            Dim objDa As New SqlDataAdapter(strSQL, objConn)
            Dim objDs As New DataSet()
            ' Fill opens and closes the connection by itself, so no explicit Open is needed here.
            objDa.Fill(objDs, "Transaction2")
            DataGrid.DataSource = objDs
            DataGrid.DataBind()
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("TransactionLive.BindGrid: " & ex.ToString())
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Server side of a grid callback. The grid is refilled from the same session query, so a
    ''' client-side callback returns the current rows without a full postback.
    ''' </summary>
    Protected Sub DataGrid_CustomCallback(sender As Object, e As DevExpress.Web.ASPxGridView.ASPxGridViewCustomCallbackEventArgs) Handles DataGrid.CustomCallback
        BindGrid()
    End Sub

    ''' <summary>
    ''' Used in camera mode M. Reads the unit number and transaction code of the focused row. It
    ''' takes the server address and credentials from the first Table11 row and the camera name from
    ''' the unit's Controller row, stores them in session, and then writes a script that opens
    ''' LiveCam.aspx in a new window.
    ''' </summary>
    Sub GoLive()
        ' FocusedRowIndex is -1 when no row is focused, and in that case nothing is done.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        End If
        Dim StrUni As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim StrTr As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        ' An empty unit number ends the call before any database work.
        If (StrUni = "") Then Exit Sub
        Using objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        cmd = New SqlCommand("Select * from Table11", objConn)
        dr = cmd.ExecuteReader


        ' Only the first Table11 row is used. With no rows, the URL, SID and SPASS keys keep their
        ' earlier session values.
        If dr.Read Then

            Session.Item("URL") = "http://" & dr("Table11_02").ToString & ":" & dr("Table11_03").ToString
            Session.Item("SID") = dr("Table11_05").ToString
            Session.Item("SPASS") = dr("Table11_06").ToString
        End If
        dr.Close()

        Dim cmd2 As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", objConn)
        cmd2.Parameters.AddWithValue("@UnitNo", StrUni)
        dr = cmd2.ExecuteReader
        If dr.Read Then

            ' The camera is chosen by transaction code: "CI" takes the controller's ExitCam, and
            ' every other code, "C0" included, takes EntryCam.
            If StrTr = "CI" Then
                Session.Item("SCAMNAME") = dr("ExitCam").ToString
            ElseIf StrTr = "C0" Then
                Session.Item("SCAMNAME") = dr("EntryCam").ToString
            Else
                Session.Item("SCAMNAME") = dr("EntryCam").ToString
            End If

        Else
            ' The name is cleared when the unit has no Controller row, so a camera from an earlier
            ' selection is not reused.
            Session.Item("SCAMNAME") = ""
        End If
        dr.Close()
        objConn.Close()
        End Using

        ' The script is written straight into the response ahead of the rendered page markup. The
        ' window therefore opens as soon as the browser parses the start of the returned page.
        Response.Write("<script>")
        Response.Write("window.open('../LiveCam.aspx','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')")
        Response.Write("</script>")
    End Sub

    ''' <summary>
    ''' Used when CamServer is neither M nor D. First resolves the camera name exactly as GoLive
    ''' does. Then it finds the video server that holds that camera, and finally asks the client to
    ''' open LiveCamN.aspx through its ViewHtml function.
    ''' </summary>
    Sub GoLiveN()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        End If
        Dim StrUni As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim StrTr As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
        Dim StrPath As String = "http://"
        Dim strPort As String
        Dim StrScript As String
        Dim cmd2 As SqlCommand
        Dim cam As SqlCommand
        Dim dr As SqlDataReader


        If (StrUni = "") Then Exit Sub
        Using objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()

        cmd2 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", objConn)
        cmd2.Parameters.AddWithValue("@UnitNo", StrUni)
        dr = cmd2.ExecuteReader
        If dr.Read Then

            If StrTr = "CI" Then
                Session.Item("SCAMNAME") = dr("ExitCam").ToString
            ElseIf StrTr = "C0" Then
                Session.Item("SCAMNAME") = dr("EntryCam").ToString
            Else
                Session.Item("SCAMNAME") = dr("EntryCam").ToString
            End If

        Else
            Session.Item("SCAMNAME") = ""
        End If
        dr.Close()

        ' Joins each Table11 server row to its Table16 camera rows on Table11_01 = Table16_01 and
        ' keeps the row whose Table16_02 matches the camera name. Address, port and credentials
        ' therefore come from the server holding that camera, and Table16_03 supplies its id.
        ' Convert.ToString turns a missing session value into an empty string.
        cam = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", objConn)
        cam.Parameters.AddWithValue("@CamName", Convert.ToString(Session.Item("SCAMNAME")))
        dr = cam.ExecuteReader

        If dr.Read Then


            Session.Item("SIP") = dr("Table11_02").ToString
            Session.Item("SPORT") = dr("Table11_03").ToString
            Session.Item("SCAMID") = dr("Table16_03").ToString

            Session.Item("SID") = dr("Table11_05").ToString
            Session.Item("SPASS") = dr("Table11_06").ToString
        Else
            ' All five keys are cleared when there is no match, so nothing from an earlier
            ' selection reaches the opened page.
            Session.Item("SIP") = ""
            Session.Item("SPORT") = ""
            Session.Item("SCAMID") = ""
            Session.Item("SID") = ""
            Session.Item("SPASS") = ""
        End If

        dr.Close()

        objConn.Close()
        End Using

        StrPath = "http://"
        strPort = Request.ServerVariables("SERVER_PORT")
        strPort = ":" & strPort
        StrScript = StrPath & Request.ServerVariables("SERVER_NAME") & strPort & Request.ApplicationPath & "/LiveCamN.aspx"
        ' ViewHtml must exist as a client-side VBScript function in the page for this call to do
        ' anything. The key "AAA" is shared with the other N methods, but one click runs only one
        ' of them.
        Page.RegisterClientScriptBlock("AAA", "<Script Language=""VBSCRIPT"">Call ViewHtml( """ & StrScript & """, False )</Script>")

    End Sub

    ''' <summary>
    ''' Used in camera mode D. Uses the same camera-name choice and Table11/Table16 lookup as
    ''' GoLiveN. It stores the server id, address and port under the DF keys and opens LiveCamD.aspx
    ''' through a registered script block instead of writing to the response.
    ''' </summary>
    Sub GoLiveD()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        End If
        Dim StrUni As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim StrTr As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
        Dim StrScript As String
        Dim cmd As SqlCommand
        Dim cmd2 As SqlCommand
        Dim dr As SqlDataReader


        If (StrUni = "") Then Exit Sub
        Using objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()

        cmd2 = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", objConn)
        cmd2.Parameters.AddWithValue("@UnitNo", StrUni)
        dr = cmd2.ExecuteReader
        If dr.Read Then

            If StrTr = "CI" Then
                Session.Item("SCAMNAME") = dr("ExitCam").ToString
            ElseIf StrTr = "C0" Then
                Session.Item("SCAMNAME") = dr("EntryCam").ToString
            Else
                Session.Item("SCAMNAME") = dr("EntryCam").ToString
            End If

        Else
            Session.Item("SCAMNAME") = ""
        End If
        dr.Close()

        cmd = New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", objConn)
        cmd.Parameters.AddWithValue("@CamName", Convert.ToString(Session.Item("SCAMNAME")))
        dr = cmd.ExecuteReader
        ' There is no else branch here, so when the camera has no server row the DF, SID and SPASS
        ' keys keep their previous session values.
        If dr.Read Then


            Session.Item("DFServerName") = dr("Table11_01").ToString
            Session.Item("DFServerIP") = dr("Table11_02").ToString
            Session.Item("DFServerPort") = dr("Table11_03").ToString
            Session.Item("SID") = dr("Table11_05").ToString
            Session.Item("SPASS") = dr("Table11_06").ToString


        End If
        dr.Close()

        objConn.Close()
        End Using

        StrScript = "<script>window.open('../LiveCamD.aspx','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')</script>"
        ' RegisterClientScriptBlock emits the block once inside the rendered form, rather than
        ' ahead of the page as GoLive's Response.Write does.
        Page.RegisterClientScriptBlock("SetLive", StrScript)
    End Sub

    ''' <summary>
    ''' Read-only access to the connection object built by CheckCamServer. It is Nothing until that
    ''' method has run in this request.
    ''' </summary>
    Public ReadOnly Property SystemInfo() As VideoOS.Sdk.SystemInformation.SystemInfo
        Get
            Return _systemInfo
        End Get
    End Property

    ''' <summary>
    ''' Checks whether the mode M video server answers. The address and credentials come from the
    ''' first Table11 row, the same row GoLive reads. A SystemInfo object is built with Basic
    ''' authentication and kept in _systemInfo, and its IsConnected value is returned. Every button
    ''' handler calls this first in mode M.
    ''' </summary>
    Function CheckCamServer() As Boolean
        Dim ServerAddress As String
        Dim UserName As String
        Dim Password As String
        Dim StrLive As String = ""
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        Using objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        cmd = New SqlCommand("Select * from Table11", objConn)
        dr = cmd.ExecuteReader


        If dr.Read Then
            ServerAddress = "http://" & dr("Table11_02").ToString & ":" & dr("Table11_03").ToString
            UserName = dr("Table11_05").ToString
            Password = dr("Table11_06").ToString

        End If
        dr.Close()

        objConn.Close()
        objConn.Dispose()
        End Using


        _systemInfo = New VideoOS.Sdk.SystemInformation.SystemInfo(ServerAddress, UserName, Password, _
            VideoOS.Sdk.SystemInformation.AuthenticationType.Basic)


        If (SystemInfo.IsConnected) Then
            Return True
        Else
            Return False

        End If

    End Function

    ''' <summary>
    ''' Mode M watch view. Copies the card, name and door of the focused row and reads the unit's
    ''' three entry and three exit camera names. It then works out an entry time and an exit time
    ''' for the card before opening CamWatch.aspx.
    ''' </summary>
    Sub GoWatch()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        End If

        Dim StrUni As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        If (StrUni = "") Then Exit Sub
        Session.Item("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
        Session.Item("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
        Session.Item("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString


        Using objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        Dim cmd2 As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", objConn)
        cmd2.Parameters.AddWithValue("@UnitNo", StrUni)
        Dim dr As SqlDataReader = cmd2.ExecuteReader
        If dr.Read Then

            ' If the unit has no Controller row, none of the six camera keys is written, so
            ' earlier session values remain.
            Session.Item("wCamName") = dr("EntryCam").ToString
            Session.Item("wCamName2") = dr("EntryCam1").ToString
            Session.Item("wCamName3") = dr("EntryCam2").ToString
            'For Exit Trace
            Session.Item("wExitCam") = dr("ExitCam").ToString
            Session.Item("wExitCam1") = dr("ExitCam1").ToString
            Session.Item("wExitCam2") = dr("ExitCam2").ToString

        End If

        dr.Close()


        ' Both times default to today's date, and the branches below replace one or both.
        Session.Item("wExit") = Date.Today.ToString
        Session.Item("wEntry") = Date.Today.ToString

        ' For an exit code ("C0" or "CO"), looks up the latest row by highest ID for the same unit
        ' and card whose code is "CI" or "C1". The query joins the date and time text columns with
        ' a space into TrDateTime. If found, its time goes to wExit and the selected row's time to
        ' wEntry; otherwise only wEntry is set.
        If DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "C0" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "CO" Then
            ' GET ENTRY - EXIT DATE
            Dim strSQL As String = "SELECT TOP 1 ID, TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, TrCode FROM tblTransaction Where UnitNo=@UnitNo AND CardNo=@CardNo AND (TrCode='CI' Or TrCode='C1') ORDER BY ID DESC"
            Dim cmd As SqlCommand = New SqlCommand(strSQL, objConn)
            cmd.Parameters.AddWithValue("@UnitNo", StrUni)
            cmd.Parameters.AddWithValue("@CardNo", DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString)
            dr = cmd.ExecuteReader

            If dr.Read() Then
                Session.Item("wExit") = dr("TrDateTime").ToString
                Session.Item("wEntry") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
            Else
                Session.Item("wEntry") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
            End If

        ElseIf DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "C1" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "CI" Then
            ' GET ENTRY - EXIT DATE
            Dim strSQL As String = "SELECT TOP 1 ID, TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, TrCode FROM tblTransaction Where UnitNo=@UnitNo AND CardNo=@CardNo AND (TrCode='C0' Or TrCode='CO') ORDER BY ID DESC"
            ' For an entry code ("C1" or "CI"), the search runs the other way. The latest "C0" or
            ' "CO" row for the unit and card gives wEntry, and the selected row's time gives
            ' wExit; with none found, only wExit is set. Any other code leaves both times at
            ' today's date.
            Dim cmd As SqlCommand = New SqlCommand(strSQL, objConn)
            cmd.Parameters.AddWithValue("@UnitNo", StrUni)
            cmd.Parameters.AddWithValue("@CardNo", DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString)
            dr = cmd.ExecuteReader

            If dr.Read() Then
                Session.Item("wExit") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
                Session.Item("wEntry") = dr("TrDateTime").ToString
            Else
                Session.Item("wExit") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
            End If
        End If


        ' wTime mirrors wEntry whichever branch ran, including the today default for codes outside
        ' both groups.
        Session.Item("wTime") = Session.Item("wEntry")
        dr.Close()

        objConn.Close()
        End Using

        Response.Write("<script>")
        Response.Write("window.open('../CamWatch.aspx','_blank')")
        Response.Write("</script>")
    End Sub

    ''' <summary>
    ''' Mode N counterpart of GoWatch. It does the same row copying and the same entry/exit time
    ''' search, but stores only the first entry and exit camera names. The page is opened through
    ''' ViewHtml at CamWatchN.aspx on the current host.
    ''' </summary>
    Sub GoWatchN()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        End If
        Dim StrUni As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        If (StrUni = "") Then Exit Sub
        Session.Item("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
        Session.Item("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
        Session.Item("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString


        Using objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()

        Dim cmd2 As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", objConn)
        cmd2.Parameters.AddWithValue("@UnitNo", StrUni)
        Dim dr As SqlDataReader = cmd2.ExecuteReader
        If dr.Read Then

            Session.Item("wCamName") = dr("EntryCam").ToString
            'For Exit Trace
            Session.Item("wExitCam") = dr("ExitCam").ToString
        End If

        dr.Close()


        Session.Item("wExit") = Date.Today.ToString
        Session.Item("wEntry") = Date.Today.ToString

        If DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "C0" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "CO" Then
            ' GET ENTRY - EXIT DATE
            Dim strSQL As String = "SELECT TOP 1 ID, TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, TrCode FROM tblTransaction Where UnitNo=@UnitNo AND CardNo=@CardNo AND (TrCode='CI' Or TrCode='C1') ORDER BY ID DESC"
            Dim cmd As SqlCommand = New SqlCommand(strSQL, objConn)
            cmd.Parameters.AddWithValue("@UnitNo", StrUni)
            cmd.Parameters.AddWithValue("@CardNo", DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString)
            dr = cmd.ExecuteReader

            If dr.Read() Then
                Session.Item("wExit") = dr("TrDateTime").ToString
                Session.Item("wEntry") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
            Else
                Session.Item("wEntry") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
            End If
        ElseIf DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "C1" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "CI" Then
            ' GET ENTRY - EXIT DATE
            Dim strSQL As String = "SELECT TOP 1 ID, TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, TrCode FROM tblTransaction Where UnitNo=@UnitNo AND CardNo=@CardNo AND (TrCode='C0' Or TrCode='CO') ORDER BY ID DESC"
            Dim cmd As SqlCommand = New SqlCommand(strSQL, objConn)
            cmd.Parameters.AddWithValue("@UnitNo", StrUni)
            cmd.Parameters.AddWithValue("@CardNo", DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString)
            dr = cmd.ExecuteReader

            If dr.Read() Then
                Session.Item("wExit") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
                Session.Item("wEntry") = dr("TrDateTime").ToString
            Else
                Session.Item("wExit") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
            End If
        End If


        Session.Item("wTime") = Session.Item("wEntry")
        dr.Close()

        objConn.Close()
        End Using
        Dim StrPath As String = "http://"
        Dim strPort As String
        Dim StrScript As String
        strPort = Request.ServerVariables("SERVER_PORT")
        strPort = ":" & strPort
        StrScript = StrPath & Request.ServerVariables("SERVER_NAME") & strPort & Request.ApplicationPath & "/CamWatchN.aspx"
        Page.RegisterClientScriptBlock("AAA", "<Script Language=""VBSCRIPT"">Call ViewHtml( """ & StrScript & """, False )</Script>")

    End Sub

    ''' <summary>
    ''' Mode M playback. Stores the focused row's card, name, door, transaction text and time in
    ''' session, with wTime taken straight from the row. It then stores the unit's entry camera and
    ''' opens CamPlayBack.aspx.
    ''' </summary>
    Sub GoPlayBack()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        End If
        Dim StrUni As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        If (StrUni = "") Then Exit Sub
        Session.Item("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
        Session.Item("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
        Session.Item("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
        Session.Item("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
        Session.Item("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString

        Using objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        Dim cmd2 As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", objConn)
        cmd2.Parameters.AddWithValue("@UnitNo", StrUni)
        Dim dr As SqlDataReader = cmd2.ExecuteReader
        If dr.Read Then

            ' Always EntryCam, whatever the transaction code. A unit with no Controller row leaves
            ' wCamName unchanged.
            Session.Item("wCamName") = dr("EntryCam").ToString
        End If
        dr.Close()

        objConn.Close()
        End Using

        Response.Write("<script>")
        Response.Write("window.open('../CamPlayBack.aspx','_blank')")
        Response.Write("</script>")
    End Sub

    ''' <summary>
    ''' Stores the same session values as GoPlayBack, then opens CamPlayBackN.aspx through ViewHtml
    ''' with an absolute URL built from the request.
    ''' </summary>
    Sub GoPlayBackN()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        End If
        Dim StrUni As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        If (StrUni = "") Then Exit Sub
        Session.Item("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
        Session.Item("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
        Session.Item("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
        Session.Item("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
        Session.Item("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString

        Using objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        Dim cmd2 As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", objConn)
        cmd2.Parameters.AddWithValue("@UnitNo", StrUni)
        Dim dr As SqlDataReader = cmd2.ExecuteReader
        If dr.Read Then

            Session.Item("wCamName") = dr("EntryCam").ToString
        End If
        dr.Close()

        objConn.Close()
        End Using
        Dim StrPath As String = "http://"
        Dim strPort As String
        Dim StrScript As String
        strPort = Request.ServerVariables("SERVER_PORT")
        strPort = ":" & strPort
        StrScript = StrPath & Request.ServerVariables("SERVER_NAME") & strPort & Request.ApplicationPath & "/CamPlayBackN.aspx"
        Page.RegisterClientScriptBlock("AAA", "<Script Language=""VBSCRIPT"">Call ViewHtml( """ & StrScript & """, False )</Script>")

    End Sub
    ''' <summary>
    ''' Mode D playback. Works like GoPlayBack, except the camera follows the transaction code as in
    ''' GoLiveD: "CI" chooses ExitCam and anything else chooses EntryCam.
    ''' </summary>
    Sub GoPlayBackD()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        End If
        Dim StrUni As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim StrTr As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
        If (StrUni = "") Then Exit Sub
        Session.Item("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
        Session.Item("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
        Session.Item("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
        Session.Item("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
        Session.Item("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString

        Using objConn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        Dim cmd2 As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", objConn)
        cmd2.Parameters.AddWithValue("@UnitNo", StrUni)
        Dim dr As SqlDataReader = cmd2.ExecuteReader
        If dr.Read Then
            If StrTr = "CI" Then
                Session.Item("wCamName") = dr("ExitCam").ToString
            ElseIf StrTr = "C0" Then
                Session.Item("wCamName") = dr("EntryCam").ToString
            Else
                Session.Item("wCamName") = dr("EntryCam").ToString
            End If
        End If
        dr.Close()

        objConn.Close()
        End Using

        Response.Write("<script>")
        Response.Write("window.open('../CamPlayBackD.aspx','_blank')")
        Response.Write("</script>")
    End Sub

    ''' <summary>
    ''' Card tracking needs no database lookup. Only the focused row's card number is put into
    ''' session under ctcardno before CardTrack.aspx opens, and an empty card number stops the call.
    ''' </summary>
    Sub GoCardTrack()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        End If

        Dim StrCardNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
        If (StrCardNo = "") Then Exit Sub

        Session.Item("ctcardno") = StrCardNo

        Response.Write("<script>")
        Response.Write("window.open('../Cam/CardTrack.aspx','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no,scrollbars =yes')")
        Response.Write("</script>")
    End Sub

    ''' <summary>
    ''' Mode N variant. The page is reached through ViewHtml at an absolute URL under /Cam on the
    ''' current host.
    ''' </summary>
    Sub GoCardTrackN()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        End If

        Dim StrCardNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
        If (StrCardNo = "") Then Exit Sub

        Session.Item("ctcardno") = StrCardNo
        Dim StrPath As String = "http://"
        Dim strPort As String
        Dim StrScript As String
        strPort = Request.ServerVariables("SERVER_PORT")
        strPort = ":" & strPort
        StrScript = StrPath & Request.ServerVariables("SERVER_NAME") & strPort & Request.ApplicationPath & "/Cam/CardTrackN.aspx"
        Page.RegisterClientScriptBlock("AAA", "<Script Language=""VBSCRIPT"">Call ViewHtml( """ & StrScript & """, False )</Script>")

    End Sub

    ''' <summary>
    ''' Mode D variant. It opens CardTrackD.aspx with the same window options as GoCardTrack.
    ''' </summary>
    Sub GoCardTrackD()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            Exit Sub
        End If

        Dim StrCardNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
        If (StrCardNo = "") Then Exit Sub

        Session.Item("ctcardno") = StrCardNo

        Response.Write("<script>")
        Response.Write("window.open('../Cam/CardTrackD.aspx','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no,scrollbars =yes')")
        Response.Write("</script>")
    End Sub


    ''' <summary>
    ''' Dispatches on the CamServer app setting. M checks the server first and shows an alert
    ''' instead of opening anything when it is not connected. D goes to the D method, and any other
    ''' value, including a missing setting, goes to the N method.
    ''' </summary>
    Protected Sub btnPopLive_Click(sender As Object, e As EventArgs) Handles btnPopLive.Click
        ' The comparison is case-sensitive under VB's default binary compare, so a value of "m"
        ' takes the N branch.
        If System.Configuration.ConfigurationManager.AppSettings("CamServer") = "M" Then
            If Not CheckCamServer() Then
                Dim strmsg As String

                strmsg = "<script>"
                strmsg = strmsg & "alert('Lost Connection to Milestone Server  ! ');"
                strmsg = strmsg & "</script>"
                Response.Write(strmsg)
            Else
                GoLive()
            End If
        ElseIf System.Configuration.ConfigurationManager.AppSettings("CamServer") = "D" Then
            GoLiveD()
        Else
            GoLiveN()
        End If
    End Sub

    Protected Sub btnPopPlayBack_Click(sender As Object, e As EventArgs) Handles btnPopPlayBack.Click
        If System.Configuration.ConfigurationManager.AppSettings("CamServer") = "M" Then
            If Not CheckCamServer() Then
                Dim strmsg As String

                strmsg = "<script>"
                strmsg = strmsg & "alert('Lost Connection to Milestone Server  ! ');"
                strmsg = strmsg & "</script>"
                Response.Write(strmsg)
            Else
                GoPlayBack()
            End If
        ElseIf System.Configuration.ConfigurationManager.AppSettings("CamServer") = "D" Then
            GoPlayBackD()
        Else
            GoPlayBackN()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same dispatch, except that the D branch is empty, so this button does nothing in
    ''' mode D.
    ''' </summary>
    Protected Sub btnPopWatch_Click(sender As Object, e As EventArgs) Handles btnPopWatch.Click
        If System.Configuration.ConfigurationManager.AppSettings("CamServer") = "M" Then
            If Not CheckCamServer() Then
                Dim strmsg As String

                strmsg = "<script>"
                strmsg = strmsg & "alert('Lost Connection to Milestone Server  ! ');"
                strmsg = strmsg & "</script>"
                Response.Write(strmsg)
            Else
                GoWatch()
            End If
        ElseIf System.Configuration.ConfigurationManager.AppSettings("CamServer") = "D" Then
        Else
            GoWatchN()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same three-way dispatch. Each card-tracking variant only needs the card number from
    ''' the focused row.
    ''' </summary>
    Protected Sub BtnCardTrack_Click(sender As Object, e As EventArgs) Handles BtnCardTrack.Click
        If System.Configuration.ConfigurationManager.AppSettings("CamServer") = "M" Then
            If Not CheckCamServer() Then
                Dim strmsg As String

                strmsg = "<script>"
                strmsg = strmsg & "alert('Lost Connection to Milestone Server  ! ');"
                strmsg = strmsg & "</script>"
                Response.Write(strmsg)
            Else
                GoCardTrack()
            End If
        ElseIf System.Configuration.ConfigurationManager.AppSettings("CamServer") = "D" Then

            GoCardTrackD()
        Else
            GoCardTrackN()
        End If
    End Sub

    ''' <summary>
    ''' Opens CardUserInfo.aspx relative to this page's own folder, while the other popups point one
    ''' level up. No session values are set here first.
    ''' </summary>
    Protected Sub BtnCardDetail_Click(sender As Object, e As EventArgs) Handles BtnCardDetail.Click
        Response.Write("<script>")
        Response.Write("window.open('CardUserInfo.aspx','_blank','width=300px,height=360px,toolbar=no,menubar=no,location=no,scrollbars =no')")
        Response.Write("</script>")
    End Sub
End Class
