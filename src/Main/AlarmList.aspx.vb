Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Drawing
Imports VideoOS.Sdk


Partial Class AlarmList
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Holds the connection object that CheckCamServer creates. Only CheckCamServer assigns it, and
    ''' a page instance lives for one request, so it is Nothing until CheckCamServer has run in the
    ''' current postback.
    ''' </summary>
    Private _systemInfo As VideoOS.Sdk.SystemInformation.SystemInfo

    ''' <summary>
    ''' Read-only access to _systemInfo. CheckCamServer reads IsConnected through this property
    ''' right after it assigns the field.
    ''' </summary>
    Public ReadOnly Property SystemInfo() As VideoOS.Sdk.SystemInformation.SystemInfo
        Get
            Return _systemInfo
        End Get
    End Property


    ''' <summary>
    ''' Sets the page and thread cultures from Session("DL") before the controls load. This makes
    ''' formatting, CDate parsing in GoPlayBackE and GetLocalResourceObject lookups in
    ''' btnLogin_Click follow the user's language choice.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim UICulture As String
        ' VB string comparison treats Nothing as "", so a session without a DL key also falls back
        ' to en-US.
        If Not (Session("DL") = "") Then
            UICulture = Session("DL").ToString
        Else
            UICulture = "en-US" 'Default Language
        End If
        ' The Page properties and the thread cultures are both set. CreateSpecificCulture turns a
        ' neutral name into a specific culture for formatting, while the UI culture keeps the name
        ' as given. Nothing catches an unrecognised culture name here, so such a name throws.
        MyBase.UICulture = UICulture
        MyBase.Culture = UICulture
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(UICulture)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(UICulture)
        MyBase.InitializeCulture()
    End Sub


    ''' <summary>
    ''' Runs on every request, including grid callbacks and button postbacks. A missing
    ''' Session("Username") also compares equal to "", so an expired or absent session is sent to
    ''' the login page.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Response.Redirect ends the response by raising a ThreadAbortException. The empty Catch
        ' cannot swallow that exception, because the runtime re-raises it at the end of the Catch
        ' block, so the redirect still stops the page.
        Try
            If Session("Username") = "" Then
                Response.Redirect("~/Login.aspx")
            End If
        Catch ex As Exception

        End Try

        ' The one-time setup and the first bind happen only on the initial GET. Later refreshes
        ' come through DataGrid_CustomCallback and ASPxButton3_Click, which call BindGrid
        ' themselves.
        If Page.IsPostBack = False Then

            ' Only pt-BR overrides these captions in code. Every other language keeps the text
            ' defined in the markup.
            If Session("DL") = "pt-BR" Then
                Label7.Text = "ID Login : "
                Label8.Text = "Senha Login :"
                ASPxPopupLogin.HeaderText = "Login necessário"
            End If

            ' Defines DelayFun as an empty client function under the script key "MyScript".
            ' Registering the same key again in one request would add nothing.
            Page.RegisterStartupScript("MyScript", "<script language=javascript>function DelayFun() {  }</script>")

            ' 在 DataGrid 上按下滑鼠時，停止 Callback 自動更新，并把計時器 Interval 的 Tick 改為 2 秒(2000 ms)
            DataGrid.Attributes("onmousedown") = "timer.SetEnabled(false);timer.SetInterval(2000);"

            ' 滑鼠按鈕放開後放回來
            DataGrid.Attributes("onmouseup") = "timer.SetInterval(1000);timer.SetEnabled(true);"

            ' CheckVideo gates all camera features. When it returns False, both camera buttons are
            ' hidden, so btnPopLive_Click and btnPopPlayBack_Click, and through them every GoLive
            ' and GoPlayBack routine, cannot be reached from the page.
            Dim ut As New Utility
            If ut.CheckVideo = False Then
                btnPopLive.Visible = False
                btnPopPlayBack.Visible = False
            End If
            ' Needs Session("Role") to be set, because ToString is called on it directly.
            ' Disabling btnAcknowledge2 blocks the acknowledge-all flow at its first step, before
            ' the re-login popup.
            If ut.CheckAccess(Session("Role").ToString, "TransactionViewer", "AknowledgeAll") = False Then
                btnAcknowledge2.Enabled = False
            End If
            ut = Nothing

            ' The first bind fills the grid, so the acknowledge and camera buttons have rows to
            ' focus.
            BindGrid()
        End If

    End Sub
    ''' <summary>
    ''' Loads at most 20 unacknowledged alarm rows from tblTransactionLive, newest ID first, and
    ''' binds them to the grid. The language only changes where the Transaction column comes from.
    ''' pt-BR, es-ES and zh-CN join a per-language lookup table on TrCode. Any other language reads
    ''' tblTransactionLive's own Transaction column. Because the join is an INNER JOIN, a TrCode
    ''' with no entry in the lookup table drops that row from the localized lists but not from the
    ''' default list.
    ''' </summary>
    Sub BindGrid()
        Dim myConnection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim Sql As String = ""

        ' Any exception while the query is chosen (for example, if the session is unusable) falls
        ' through to the default query in the Catch. That query is identical to the Else branch.
        Try
            If Session("DL") = "pt-BR" Then
                ' TrDateTime is built by text concatenation: TrDate, a space, then TrTime. The
                ' acknowledge and playback routines copy this string as it is, and GoPlayBackE
                ' later parses it with CDate. In the IN list, 'C%' is matched literally as those
                ' two characters, not as a LIKE wildcard.
                Sql = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, Table05.Table05_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive INNER JOIN Table05 ON tblTransactionLive.TrCode = Table05.Table05_01 Where (TrCode IN ('CW', 'CG', 'CE','CJ','C2','C1','C6','CS','C%','81','82','83','84','8A','8B','8E')) AND IsAcknowledged='N' ORDER BY ID DESC"
            ElseIf Session("DL") = "es-ES" Then
                Sql = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, Table02.Table02_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive INNER JOIN Table02 ON tblTransactionLive.TrCode = Table02.Table02_01 Where (TrCode IN ('CW', 'CG', 'CE','CJ','C2','C1','C6','CS','C%','81','82','83','84','8A','8B','8E')) AND IsAcknowledged='N' ORDER BY ID DESC"
            ElseIf Session("DL") = "zh-CN" Then
                Sql = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, Table04.Table04_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive INNER JOIN Table04 ON tblTransactionLive.TrCode = Table04.Table04_01 Where (TrCode IN ('CW', 'CG', 'CE','CJ','C2','C1','C6','CS','C%','81','82','83','84','8A','8B','8E')) AND IsAcknowledged='N' ORDER BY ID DESC"
            Else
                Sql = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive Where (TrCode IN ('CW', 'CG', 'CE','CJ','C2','C1','C6','CS','C%','81','82','83','84','8A','8B','8E')) AND IsAcknowledged='N' ORDER BY ID DESC"
            End If
        Catch ex As Exception
            Sql = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive Where (TrCode IN ('CW', 'CG', 'CE','CJ','C2','C1','C6','CS','C%','81','82','83','84','8A','8B','8E')) AND IsAcknowledged='N' ORDER BY ID DESC"
        End Try

        ' SqlDataAdapter.Fill opens a closed connection itself and closes it again afterwards,
        ' which is why myConnection is never opened explicitly here.
        Dim myAdapter As SqlDataAdapter = New SqlDataAdapter(Sql, myConnection)

        Dim myDataset As DataSet = New DataSet
        ' The table is named "Transaction2". Binding the grid to the whole DataSet makes it use
        ' the first table, which is this one.
        myAdapter.Fill(myDataset, "Transaction2")

        DataGrid.DataSource = myDataset
        DataGrid.DataBind()

        myAdapter.Dispose()
        myConnection.Close()
        myConnection.Dispose()
    End Sub

    ''' <summary>
    ''' Any client-side callback on the grid re-runs the query. Newly raised alarms then appear, and
    ''' acknowledged rows drop out because the query keeps only IsAcknowledged='N'.
    ''' </summary>
    Protected Sub DataGrid_CustomCallback(sender As Object, e As DevExpress.Web.ASPxGridView.ASPxGridViewCustomCallbackEventArgs) Handles DataGrid.CustomCallback
        BindGrid()
    End Sub

    ''' <summary>
    ''' Colours the text of each data row by its TrCode. Header, footer and other non-data rows
    ''' return early, so they never reach GetValue.
    ''' </summary>
    Protected Sub DataGrid_HtmlRowPrepared(sender As Object, e As DevExpress.Web.ASPxGridView.ASPxGridViewTableRowEventArgs) Handles DataGrid.HtmlRowPrepared
        If e.RowType <> DevExpress.Web.ASPxGridView.GridViewRowType.Data Then
            Return
        End If
        ' Every data row costs one database round trip through GetTrCodeColor, so a full bind of
        ' 20 rows makes 20 extra queries.
        e.Row.ForeColor = GetTrCodeColor(e.GetValue("TrCode").ToString())
    End Sub

    ''' <summary>
    ''' Looks up the colour name stored in TrCode.TrCode_02 for the given code and maps it to a
    ''' Color. A configured name takes priority. An empty value, or no row at all, falls back to a
    ''' fixed list of codes. Unlisted names and any error give Black.
    ''' </summary>
    Function GetTrCodeColor(ByVal code As String) As Color
        Dim ccolor As String = ""
        Dim sRet As Color = Color.Black
        Dim Connection As SqlClient.SqlConnection
        Connection = New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Dim Sql As String = ""
        Try
            Connection.Open()
            Sql = "Select TrCode_02 from TrCode Where Code=@Code"
            Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(Sql, Connection)
            myCommand.Parameters.AddWithValue("@Code", code)
            Dim myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader()

            ' Only the first matching row is read. When no row matches, ccolor stays "" and the
            ' fixed-list branch decides.
            If myReader.Read() Then
                ccolor = myReader.Item(0).ToString
            End If
            myReader.Close()

            Select Case ccolor
                Case ""
                    ' The first matching Case wins, so "C%" turns Red because it appears in the
                    ' first list, and only "C2" reaches the Blue case. Traced with an empty
                    ' TrCode_02: "CW" gives Red, "C2" gives Blue, and "81" matches neither list,
                    ' so it stays Black.
                    Select Case code
                        Case "C6", "CG", "CJ", "Cs", "Cq", "CW", "Cz", "F1", "F2", "C%"
                            sRet = Color.Red
                        Case "C%", "C2"
                            sRet = Color.Blue
                    End Select

                ' "Black", and any name not listed below, leaves sRet at its initial Black.
                Case "Black"
                Case "Blue"
                    sRet = Color.Blue
                Case "Red"
                    sRet = Color.Red
                Case "Yellow"
                    sRet = Color.Yellow
                Case "Orange"
                    sRet = Color.Orange
            End Select
            ' The Return runs inside the Try, and the Finally still closes the connection before
            ' the value goes back to DataGrid_HtmlRowPrepared.
            Return sRet

        Catch ex As Exception
            ' A lookup failure colours that row Black instead of breaking the grid render.
            Return Color.Black
        Finally
            ' Closing the connection also ends any reader still open on it, which covers the path
            ' where an exception skips myReader.Close.
            Connection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Opens the single-alarm acknowledge dialog. It copies the focused row's fields into the
    ''' Popup2 text boxes, which ASPxButton3_Click later reads as the acknowledge target and log
    ''' values. A FocusedRowIndex of -1 means no row is focused, so nothing happens.
    ''' </summary>
    Protected Sub btnAcknowledge_Click(sender As Object, e As EventArgs) Handles btnAcknowledge.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim wID = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString
        ' txtAckID holds the row's ID as text. ASPxButton3_Click sends this value as the @ID
        ' parameter, and compares it with the "ALL" marker to pick the branch.
        txtAckID.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString
        txtAckDateTime.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
        txtAckDoor.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
        txtAckCardNo.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
        txtAckCardName.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
        txtAckTransaction.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString

        ' Clears the note, so text typed for an earlier acknowledgement is not carried into this
        ' one.
        txtAckNote.Text = ""
        ' ShowOnPageLoad makes the popup visible when the postback response renders.
        Popup2.ShowOnPageLoad = True
    End Sub

    ''' <summary>
    ''' Starts the acknowledge-all flow. Setting txtAckID to "ALL" is the marker that makes
    ''' ASPxButton3_Click update every unacknowledged row. Popup2 is not shown here. The login popup
    ''' opens first, and btnLogin_Click shows Popup2 only after the credentials match.
    ''' </summary>
    Protected Sub btnAcknowledge2_Click(sender As Object, e As EventArgs) Handles btnAcknowledge2.Click
        ' A focused row is still required, even though the focused row's values are not used for
        ' the acknowledgement.
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim wID = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString
        ' For acknowledge-all, the TrDateTime written to the log is the current server time, not
        ' an alarm's time.
        txtAckDateTime.Text = Format(Date.Now, "yyyy/MM/dd HH:mm:ss")
        txtAckDoor.Text = ""
        txtAckCardNo.Text = ""
        txtAckCardName.Text = ""
        txtAckTransaction.Text = "All Alarm"
        txtAckID.Text = "ALL"

        txtAckNote.Text = ""

        ' Clears the credential boxes, so the re-login always starts empty.
        txtUserName.Text = ""
        txtPass.Text = ""
        txtUserName.Focus()
        ASPxPopupLogin.ShowOnPageLoad = True
    End Sub

    ''' <summary>
    ''' Confirms the acknowledgement from Popup2. It marks the alarm, or all alarms, as acknowledged
    ''' and writes one log row to Table40, using the same open connection for both commands.
    ''' </summary>
    Protected Sub ASPxButton3_Click(sender As Object, e As EventArgs) Handles ASPxButton3.Click
        Dim Sql As String = ""
        ' The "ALL" branch sets IsAcknowledged to 'Y' on every unacknowledged row of
        ' tblTransactionLive, whatever its TrCode.
        If txtAckID.Text = "ALL" Then
            Sql = Sql & "Update tblTransactionLive Set IsAcknowledged='Y' Where  IsAcknowledged='N'"
        Else
            ' The single-row branch sends two statements in one batch, separated by ';'. It
            ' updates the row with this ID in tblTransaction and in tblTransactionLive, but only
            ' while its TrCode is in the alarm list and it is still 'N'. An already acknowledged
            ' row is left unchanged, and the affected-row count is not checked.
            Sql = "Update tblTransaction Set IsAcknowledged='Y' Where (TrCode IN ('CW', 'CG', 'CE','CJ','C2','C1','C6','CS','C%','81','82','83','84','8A','8B','8E')) AND IsAcknowledged='N' AND ID=@ID ;"
            Sql = Sql & "Update tblTransactionLive Set IsAcknowledged='Y' Where (TrCode IN ('CW', 'CG', 'CE','CJ','C2','C1','C6','CS','C%','81','82','83','84','8A','8B','8E')) AND IsAcknowledged='N' AND ID=@ID"

        End If
        Dim myConnection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            myConnection.Open()
            Dim myCommand1 As SqlClient.SqlCommand = New SqlClient.SqlCommand(Sql, myConnection)
            ' AddWithValue sends the ID as text. SQL Server converts it when it compares the value
            ' with the ID column.
            myCommand1.Parameters.AddWithValue("@ID", txtAckID.Text)
            ' No transaction wraps the update and the log insert. If the insert below fails, the
            ' acknowledgement stays committed while the alert reports a failure.
            myCommand1.ExecuteNonQuery()

            'insert log
            If txtAckID.Text = "ALL" Then
                ' The Table40 values are positional. The acknowledge-all log puts the fixed text
                ' 'Aknowledge All Alarm' in Table40_01, where the single-row log puts the door
                ' name.
                Sql = "INSERT INTO Table40(Table40_01,Table40_02,Table40_03,Table40_04,Table40_05,Table40_06)"
                Sql = Sql & "VALUES ('Aknowledge All Alarm',"
                Sql = Sql & "@Note,"
                Sql = Sql & "@TrDateTime,"
                Sql = Sql & "@AckDateTime,"
                Sql = Sql & "@UserName,"
                Sql = Sql & "@AckID)"
                Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand(Sql, myConnection)
                myCommand2.Parameters.AddWithValue("@Note", txtAckNote.Text)
                myCommand2.Parameters.AddWithValue("@TrDateTime", txtAckDateTime.Text)
                myCommand2.Parameters.AddWithValue("@AckDateTime", Format(Now, "yyyy-MM-dd HH:mm:ss "))
                ' Records the user signed in to the page, taken from Session("Username"). The
                ' credentials typed into the re-login popup are not what gets logged.
                myCommand2.Parameters.AddWithValue("@UserName", Session("Username").ToString)
                myCommand2.Parameters.AddWithValue("@AckID", txtAckID.Text)
                myCommand2.ExecuteNonQuery()
            Else
                Sql = "INSERT INTO Table40(Table40_01,Table40_02,Table40_03,Table40_04,Table40_05,Table40_06)"
                Sql = Sql & "VALUES (@Door,"
                Sql = Sql & "@Note,"
                Sql = Sql & "@TrDateTime,"
                Sql = Sql & "@AckDateTime,"
                Sql = Sql & "@UserName,"
                Sql = Sql & "@AckID)"
                Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand(Sql, myConnection)
                myCommand2.Parameters.AddWithValue("@Door", txtAckDoor.Text)
                myCommand2.Parameters.AddWithValue("@Note", txtAckNote.Text)
                myCommand2.Parameters.AddWithValue("@TrDateTime", txtAckDateTime.Text)
                myCommand2.Parameters.AddWithValue("@AckDateTime", Format(Now, "yyyy-MM-dd HH:mm:ss "))
                myCommand2.Parameters.AddWithValue("@UserName", Session("Username").ToString)
                myCommand2.Parameters.AddWithValue("@AckID", txtAckID.Text)
                myCommand2.ExecuteNonQuery()
            End If

        Catch ex As Exception
            ' On any failure the alert is written to the response, and Exit Sub leaves Popup2 open
            ' and the grid unrefreshed. The Finally still closes the connection.
            Response.Write("<script>alert('Acknowledge failed ! ');<" & "/script>")
            Exit Sub
        Finally
            myConnection.Close()
        End Try
        ' Closing the popup and rebinding removes the acknowledged rows, because BindGrid only
        ' selects IsAcknowledged='N'.
        Popup2.ShowOnPageLoad = False
        BindGrid()

    End Sub

    Protected Function checkAlarmDoor(ByVal TagName As String, ByVal CardNo As String) As String

    End Function

    ''' <summary>
    ''' Chooses the live-view routine from the CamServer app setting. "M" first tests the camera
    ''' server through CheckCamServer and shows an alert instead of opening a view if the test
    ''' fails. "G", "A", "V" and "E" each map to their own routine. Any other value, including a
    ''' missing setting, goes to GoLiveN.
    ''' </summary>
    Protected Sub btnPopLive_Click(sender As Object, e As EventArgs) Handles btnPopLive.Click
        If ConfigurationManager.AppSettings("CamServer") = "M" Then
            If CheckCamServer() = False Then
                Dim script As String = "<script>"
                script += "alert('Lost Connection to Milestone Server  ! ');"
                script += "<" & "/script>"
                Response.Write(script)
            Else
                GoLive()
            End If
        ElseIf ConfigurationManager.AppSettings("CamServer") = "G" Then
            GoLiveG()
        ElseIf ConfigurationManager.AppSettings("CamServer") = "A" Then
            GoLiveA()
        ElseIf ConfigurationManager.AppSettings("CamServer") = "V" Then
            GoLiveV()
        ElseIf ConfigurationManager.AppSettings("CamServer") = "E" Then
            GoLiveE()
        Else
            GoLiveN()
        End If
    End Sub

    ''' <summary>
    ''' Same dispatch as btnPopLive_Click, but for playback. The "M" test reads
    ''' ConfigurationManager.AppSettings and the rest read ConfigurationSettings.AppSettings; both
    ''' read the same appSettings section.
    ''' </summary>
    Protected Sub btnPopPlayBack_Click(sender As Object, e As EventArgs) Handles btnPopPlayBack.Click
        If ConfigurationManager.AppSettings("CamServer") = "M" Then
            If CheckCamServer() = False Then
                Dim script As String = "<script>"
                script += "alert('Lost Connection to Milestone Server  ! ');"
                script += "<" & "/script>"
                Response.Write(script)
            Else
                GoPlayBack()
            End If
        ElseIf ConfigurationSettings.AppSettings("CamServer") = "G" Then
            GoPlayBackG()
        ElseIf ConfigurationSettings.AppSettings("CamServer") = "A" Then
            GoPlayBackA()
        ElseIf ConfigurationSettings.AppSettings("CamServer") = "V" Then
            GoPlayBackV()
        ElseIf ConfigurationSettings.AppSettings("CamServer") = "E" Then
            GoPlayBackE()
        Else
            GoPlayBackN()
        End If
    End Sub

    ''' <summary>
    ''' Resolves the focused row to a camera and opens LiveCamA.aspx. UnitNo selects the Controller
    ''' row, and the camera name from that row selects the camera's connection details from Table11
    ''' joined to Table16. The results are handed over in Session, because the new window is a
    ''' separate request that can only read them from there. An empty UnitNo does nothing.
    ''' </summary>
    Sub GoLiveA()
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim LUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim LController = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
        If LUnitNo <> "" Then
            Dim Connection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Connection.Open()

            Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * from Controller where UnitNo=@UnitNo", Connection)
            myCommand2.Parameters.AddWithValue("@UnitNo", LUnitNo)
            Dim myReader2 As SqlClient.SqlDataReader = myCommand2.ExecuteReader

            If myReader2.Read() Then
                ' A TrCode of "CI" picks the controller's ExitCam. "C0" and every other code pick
                ' EntryCam.
                If LController = "CI" Then
                    Session("SCAMNAME") = myReader2("ExitCam").ToString
                ElseIf LController = "C0" Then
                    Session("SCAMNAME") = myReader2("EntryCam").ToString
                Else
                    Session("SCAMNAME") = myReader2("EntryCam").ToString
                End If
            Else
                ' With no controller row, the camera name becomes "", so the next lookup can match
                ' only a Table16 row whose name is empty.
                Session("SCAMNAME") = ""
            End If
            myReader2.Close()
            'Get Camera URL
            Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Connection)
            ' Convert.ToString turns a Nothing session value into "", so the parameter always has
            ' a string value.
            myCommand.Parameters.AddWithValue("@CamName", Convert.ToString(Session("SCAMNAME")))
            Dim myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader
            ' Only the first matching camera row is used. When there is no match, every value is
            ' cleared, so LiveCamA.aspx cannot pick up a previous camera's details from the
            ' session.
            If myReader.Read() Then
                Session("SIP") = myReader("Table11_02").ToString
                Session("SPORT") = myReader("Table11_03").ToString
                Session("SCAMID") = myReader("Table16_03").ToString
                Session("SID") = myReader("Table11_05").ToString
                Session("SPASS") = myReader("Table11_06").ToString

            Else
                Session("SIP") = ""
                Session("SPORT") = ""
                Session("SCAMID") = ""
                Session("SID") = ""
                Session("SPASS") = ""

            End If
            myReader.Close()
            ' The Session values are all written before the script is registered, so they are in
            ' place before the browser opens the new window and requests LiveCamA.aspx.
            Connection.Close()

            Dim script2 As String
            script2 = "<script>window.open('LiveCamA.aspx','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')<" & "/script>"
            ' The script key "SetLive" is shared by all the live routines. Only one block per key
            ' is emitted in a request.
            Page.RegisterClientScriptBlock("SetLive", script2)
        End If

    End Sub

    ''' <summary>
    ''' Live view for the "M" server, reached only after CheckCamServer succeeds. It always uses the
    ''' controller's EntryCam, ignoring TrCode, and opens LiveCam.aspx.
    ''' </summary>
    Sub GoLive()
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim LUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        If LUnitNo <> "" Then
            Dim Connection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Connection.Open()

            Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * from Controller where UnitNo=@UnitNo", Connection)
            myCommand2.Parameters.AddWithValue("@UnitNo", LUnitNo)
            Dim myReader2 As SqlClient.SqlDataReader = myCommand2.ExecuteReader

            If myReader2.Read() Then
                Session("SCAMNAME") = myReader2("EntryCam").ToString
            Else
                Session("SCAMNAME") = ""
            End If
            myReader2.Close()
            'Get Camera URL
            Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Connection)
            myCommand.Parameters.AddWithValue("@CamName", Convert.ToString(Session("SCAMNAME")))
            Dim myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader
            If myReader.Read() Then
                Session("URL") = "http://" & myReader("Table11_02").ToString & ":" & myReader("Table11_03").ToString
                Session("SID") = myReader("Table11_05").ToString
                Session("SPASS") = myReader("Table11_06").ToString

            End If
            myReader.Close()
            Connection.Close()

            Dim script2 As String
            script2 = "<script>window.open('LiveCam.aspx','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')<" & "/script>"
            Page.RegisterClientScriptBlock("SetLive", script2)
        End If

    End Sub

    ''' <summary>
    ''' Same flow as GoLiveA, including the ExitCam/EntryCam choice and the clearing of values on no
    ''' match, but it opens LiveCamG.aspx.
    ''' </summary>
    Sub GoLiveG()
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim LUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim LController = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
        If LUnitNo <> "" Then
            Dim Connection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Connection.Open()

            Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * from Controller where UnitNo=@UnitNo", Connection)
            myCommand2.Parameters.AddWithValue("@UnitNo", LUnitNo)
            Dim myReader2 As SqlClient.SqlDataReader = myCommand2.ExecuteReader

            If myReader2.Read() Then
                If LController = "CI" Then
                    Session("SCAMNAME") = myReader2("ExitCam").ToString
                ElseIf LController = "C0" Then
                    Session("SCAMNAME") = myReader2("EntryCam").ToString
                Else
                    Session("SCAMNAME") = myReader2("EntryCam").ToString
                End If
            Else
                Session("SCAMNAME") = ""
            End If
            myReader2.Close()
            'Get Camera URL
            Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Connection)
            myCommand.Parameters.AddWithValue("@CamName", Convert.ToString(Session("SCAMNAME")))
            Dim myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader
            If myReader.Read() Then
                Session("SIP") = myReader("Table11_02").ToString
                Session("SPORT") = myReader("Table11_03").ToString
                Session("SCAMID") = myReader("Table16_03").ToString
                Session("SID") = myReader("Table11_05").ToString
                Session("SPASS") = myReader("Table11_06").ToString

            Else
                Session("SIP") = ""
                Session("SPORT") = ""
                Session("SCAMID") = ""
                Session("SID") = ""
                Session("SPASS") = ""

            End If
            myReader.Close()
            Connection.Close()

            Dim script As String
            script = "<script>window.open('LiveCamG.aspx','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')<" & "/script>"
            Page.RegisterClientScriptBlock("SetLive", script)

        End If

    End Sub

    ''' <summary>
    ''' Resolves the camera the same way as GoLiveA, then passes the details to
    ''' LiveCam_ExacqVision.aspx in the query string rather than relying on the session alone.
    ''' </summary>
    Sub GoLiveE()
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim LUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim LController = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
        If LUnitNo <> "" Then
            Dim Connection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Connection.Open()

            Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * from Controller where UnitNo=@UnitNo", Connection)
            myCommand2.Parameters.AddWithValue("@UnitNo", LUnitNo)
            Dim myReader2 As SqlClient.SqlDataReader = myCommand2.ExecuteReader

            If myReader2.Read() Then
                If LController = "CI" Then
                    Session("SCAMNAME") = myReader2("ExitCam").ToString
                ElseIf LController = "C0" Then
                    Session("SCAMNAME") = myReader2("EntryCam").ToString
                Else
                    Session("SCAMNAME") = myReader2("EntryCam").ToString
                End If
            Else
                Session("SCAMNAME") = ""
            End If
            myReader2.Close()
            'Get Camera URL
            Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("select *,'http://' + Table11_02 + ':' + Table11_04 as aURL from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Connection)
            myCommand.Parameters.AddWithValue("@CamName", Convert.ToString(Session("SCAMNAME")))
            Dim myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader
            If myReader.Read() Then

                ' SIP receives Table11_01, the join key to Table16, not the host column that the
                ' other live routines use.
                Session("SIP") = myReader("Table11_01").ToString()
                Session("SPORT") = myReader("Table11_03").ToString
                Session("SCAMID") = myReader("Table16_03").ToString
                Session("SID") = myReader("Table11_05").ToString
                Session("SPASS") = myReader("Table11_06").ToString

            Else
                Session("SIP") = ""
                Session("SPORT") = ""
                Session("SCAMID") = ""
                Session("SID") = ""
                Session("SPASS") = ""

            End If
            myReader.Close()
            Connection.Close()

            Dim wURL = ""
            ' The whole URL carries its own surrounding single quotes, so it drops into
            ' window.open(...) as a JavaScript string literal. DoorName, DoorIP and CardName get
            ' the fixed texts DN, DIP and CN, and CardNo is empty.
            wURL = "'LiveCam_ExacqVision.aspx?ServerName=" & Session("SIP") & "&LoginID=" & Session("SID") & "&LoginPwd=" & Session("SPASS") & "&CamID=" & Session("SCAMID") & "&CamName=" & Session("SCAMNAME") & "&DoorName=" & "DN" & "&DoorIP=" & "DIP" & "&CardName=" & "CN" & "&CardNo=" & "" & "'" & ""


            Dim script2 As String
            script2 = "<script>window.open(" & wURL & ",'_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')<" & "/script>"
            Page.RegisterClientScriptBlock("SetLive", script2)

        End If

    End Sub

    ''' <summary>
    ''' Same flow as GoLiveA, but it opens LiveCamV.aspx and stores a computed address in SIP
    ''' instead of the bare host.
    ''' </summary>
    Sub GoLiveV()
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim LUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim LController = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
        If LUnitNo <> "" Then
            Dim Connection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Connection.Open()

            Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * from Controller where UnitNo=@UnitNo", Connection)
            myCommand2.Parameters.AddWithValue("@UnitNo", LUnitNo)
            Dim myReader2 As SqlClient.SqlDataReader = myCommand2.ExecuteReader

            If myReader2.Read() Then
                If LController = "CI" Then
                    Session("SCAMNAME") = myReader2("ExitCam").ToString
                ElseIf LController = "C0" Then
                    Session("SCAMNAME") = myReader2("EntryCam").ToString
                Else
                    Session("SCAMNAME") = myReader2("EntryCam").ToString
                End If
            Else
                Session("SCAMNAME") = ""
            End If
            myReader2.Close()
            'Get Camera URL
            Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("select *,'tcp://' + Table11_02 + ':' + Table11_04 as aURL from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Connection)
            myCommand.Parameters.AddWithValue("@CamName", Convert.ToString(Session("SCAMNAME")))
            Dim myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader
            If myReader.Read() Then

                Session("SIP") = myReader("aURL").ToString()
                Session("SPORT") = myReader("Table11_03").ToString
                Session("SCAMID") = myReader("Table16_03").ToString
                Session("SID") = myReader("Table11_05").ToString
                Session("SPASS") = myReader("Table11_06").ToString

            Else
                Session("SIP") = ""
                Session("SPORT") = ""
                Session("SCAMID") = ""
                Session("SID") = ""
                Session("SPASS") = ""

            End If
            myReader.Close()
            Connection.Close()

            Dim script2 As String
            script2 = "<script>window.open('LiveCamV.aspx','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')<" & "/script>"

            Page.RegisterClientScriptBlock("SetLive", script2)

        End If

    End Sub

    ''' <summary>
    ''' Resolves the camera like GoLive, always using EntryCam, and fills the same session keys as
    ''' GoLiveA. It then opens LiveCamN.aspx through a client-side VBScript call to ViewHtml instead
    ''' of window.open.
    ''' </summary>
    Sub GoLiveN()

        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim LUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        If LUnitNo <> "" Then
            Dim Connection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Connection.Open()

            Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * from Controller where UnitNo=@UnitNo", Connection)
            myCommand2.Parameters.AddWithValue("@UnitNo", LUnitNo)
            Dim myReader2 As SqlClient.SqlDataReader = myCommand2.ExecuteReader

            If myReader2.Read() Then
                Session("SCAMNAME") = myReader2("EntryCam").ToString
            Else
                Session("SCAMNAME") = ""
            End If
            myReader2.Close()
            'Get Camera URL
            Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Connection)
            myCommand.Parameters.AddWithValue("@CamName", Convert.ToString(Session("SCAMNAME")))
            Dim myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader
            If myReader.Read() Then
                Session("SIP") = myReader("Table11_02").ToString
                Session("SPORT") = myReader("Table11_03").ToString
                Session("SCAMID") = myReader("Table16_03").ToString
                Session("SID") = myReader("Table11_05").ToString
                Session("SPASS") = myReader("Table11_06").ToString

            Else
                Session("SIP") = ""
                Session("SPORT") = ""
                Session("SCAMID") = ""
                Session("SID") = ""
                Session("SPASS") = ""

            End If
            myReader.Close()
            Connection.Close()
            Dim wUrl As String
            Dim wserverport As String
            Dim waURL As String
            wUrl = "http://"
            wserverport = Request.ServerVariables("SERVER_PORT")
            wserverport = ":" & wserverport

            waURL = wUrl & Request.ServerVariables("SERVER_NAME") & wserverport & Request.ApplicationPath & "/LiveCamN.aspx"
            ' Registered under the key "AAA", the same key that GoPlayBackN uses.
            Page.RegisterClientScriptBlock("AAA", "<Script Language=""VBSCRIPT"">" + "Call ViewHtml( """ & waURL & """, False )" + "<" + "/Script>")
        End If
    End Sub

    Public Function CheckCamServer() As Boolean


        Dim Connection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Connection.Open()
        Dim myCommand As SqlClient.SqlCommand
        Dim myReader As SqlClient.SqlDataReader

        myCommand = New SqlClient.SqlCommand("Select * from Table11", Connection)
        myReader = myCommand.ExecuteReader

        Dim wURL As String
        Dim wUser As String
        Dim wPass As String
        ' When Table11 is empty, wURL, wUser and wPass stay Nothing and are passed to SystemInfo
        ' as they are.
        If myReader.Read Then
            wURL = "http://" & myReader("Table11_02").ToString & ":" & myReader("Table11_03").ToString
            wUser = myReader("Table11_05").ToString
            wPass = myReader("Table11_06").ToString
        End If
        myReader.Close()
        Connection.Close()
        Connection.Dispose()

        ' The new SystemInfo replaces any earlier one in _systemInfo, and IsConnected is read from
        ' it at once.
        _systemInfo = New VideoOS.Sdk.SystemInformation.SystemInfo(wURL, wUser, wPass, 0)
        If Me.SystemInfo.IsConnected Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Playback for the "M" server. It copies the focused row's card, name, door, transaction and
    ''' time into Session for CamPlayBack.aspx, takes the camera from the controller's EntryCam, and
    ''' opens the page. An empty UnitNo does nothing.
    ''' </summary>
    Public Sub GoPlayBack()
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim LUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        If LUnitNo <> "" Then
            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString

            Dim Connection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Connection.Open()

            Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * from Controller where UnitNo=@UnitNo", Connection)
            myCommand2.Parameters.AddWithValue("@UnitNo", LUnitNo)
            Dim myReader2 As SqlClient.SqlDataReader = myCommand2.ExecuteReader

            ' With no controller row, Session("wCamName") is left unchanged, so the previous
            ' camera name stays in the session.
            If myReader2.Read() Then
                Session("wCamName") = myReader2("EntryCam").ToString
            End If

            myReader2.Close()
            Connection.Close()

            ' Response.Write places the script in the output before the page markup, instead of
            ' registering it as the other routines do.
            Response.Write("<script>")
            Response.Write("window.open('CamPlayBack.aspx','_blank')")
            Response.Write("</script>")

        End If

    End Sub

    ''' <summary>
    ''' Same as GoPlayBack, but it picks ExitCam for "CI", opens CamPlayBackA.aspx, and passes the
    ''' session language as the Lang query value.
    ''' </summary>
    Public Sub GoPlayBackA()
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim LUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim LController = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If LUnitNo <> "" Then
            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString


            Dim Connection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Connection.Open()

            Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * from Controller where UnitNo=@UnitNo", Connection)
            myCommand2.Parameters.AddWithValue("@UnitNo", LUnitNo)
            Dim myReader2 As SqlClient.SqlDataReader = myCommand2.ExecuteReader

            If myReader2.Read() Then
                If LController = "CI" Then
                    Session("wCamName") = myReader2("ExitCam").ToString
                ElseIf LController = "C0" Then
                    Session("wCamName") = myReader2("EntryCam").ToString
                Else
                    Session("wCamName") = myReader2("EntryCam").ToString
                End If
            End If

            myReader2.Close()
            Connection.Close()

            Dim script As String
            ' Session("DL") is appended as it is, so an unset language gives "Lang=" with an empty
            ' value.
            script = "<script>window.open('CamPlayBackA.aspx?Lang=" & Session("DL") & "','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')" & "<" & "/script>"
            Page.RegisterClientScriptBlock("SetPB", script)

        End If

    End Sub

    ''' <summary>
    ''' Same as GoPlayBackA, but it opens CamPlayBackG.aspx. The script key "SetPB" is shared by the
    ''' playback routines.
    ''' </summary>
    Public Sub GoPlayBackG()
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim LUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim LController = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If LUnitNo <> "" Then
            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString

            Dim Connection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Connection.Open()

            Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * from Controller where UnitNo=@UnitNo", Connection)
            myCommand2.Parameters.AddWithValue("@UnitNo", LUnitNo)
            Dim myReader2 As SqlClient.SqlDataReader = myCommand2.ExecuteReader

            If myReader2.Read() Then
                If LController = "CI" Then
                    Session("wCamName") = myReader2("ExitCam").ToString
                ElseIf LController = "C0" Then
                    Session("wCamName") = myReader2("EntryCam").ToString
                Else
                    Session("wCamName") = myReader2("EntryCam").ToString
                End If
            End If

            myReader2.Close()
            Connection.Close()

            Dim script As String
            script = "<script>window.open('CamPlayBackG.aspx?Lang=" & Session("DL") & "','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')" & "<" & "/script>"
            Page.RegisterClientScriptBlock("SetPB", script)

        End If

    End Sub

    ''' <summary>
    ''' Playback through CamPlayBack-style parameters for PlayCam_ExacqVision.aspx. It resolves the
    ''' camera, fetches the connection details the same way as GoLiveE, and then asks for a window
    ''' of 10 seconds either side of the alarm's time. Every value passes through Main.QueryValue
    ''' before it is appended to the URL.
    ''' </summary>
    Public Sub GoPlayBackE()
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim LUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim LController = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
        If LUnitNo <> "" Then
            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString


            Dim Connection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Connection.Open()

            Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * from Controller where UnitNo=@UnitNo", Connection)
            myCommand2.Parameters.AddWithValue("@UnitNo", LUnitNo)
            Dim myReader2 As SqlClient.SqlDataReader = myCommand2.ExecuteReader

            If myReader2.Read() Then
                If LController = "CI" Then
                    Session("wCamName") = myReader2("ExitCam").ToString
                ElseIf LController = "C0" Then
                    Session("wCamName") = myReader2("EntryCam").ToString
                Else
                    Session("wCamName") = myReader2("EntryCam").ToString
                End If
            End If
            myReader2.Close()

            Dim myCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand("select *,'http://' + Table11_02 + ':' + Table11_04 as aURL from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Connection)
            myCommand.Parameters.AddWithValue("@CamName", Convert.ToString(Session("wCamName")))
            Dim myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader
            If myReader.Read() Then
                ' As in GoLiveE, SIP takes Table11_01, and a missing camera row clears all five
                ' values.
                Session("SIP") = myReader("Table11_01").ToString
                Session("SPORT") = myReader("Table11_03").ToString
                Session("SCAMID") = myReader("Table16_03").ToString
                Session("SID") = myReader("Table11_05").ToString
                Session("SPASS") = myReader("Table11_06").ToString

            Else
                Session("SIP") = ""
                Session("SPORT") = ""
                Session("SCAMID") = ""
                Session("SID") = ""
                Session("SPASS") = ""

            End If
            myReader.Close()
            Connection.Close()

            Dim wURL = ""
            Try
                ' CDate parses the TrDateTime text with the culture set in InitializeCulture, so
                ' the text must fit the session's date format. An empty or unparseable time jumps
                ' to the Catch and shows the alert.
                Dim wFrom = CDate(Session("wTime")).AddSeconds(-10)
                ' AddSeconds handles rollover. A time of 10:00:05 gives 09:59:55 to 10:00:15, and
                ' 00:00:03 gives 23:59:53 on the previous day, so the Day, Month and Year fields
                ' of the From part change with it.
                Dim wTo = CDate(Session("wTime")).AddSeconds(10)
                wURL = "'PlayCam_ExacqVision.aspx?ServerName=" & Main.QueryValue(Session("SIP")) & "&LoginID=" & Main.QueryValue(Session("SID")) & "&LoginPwd=" & Main.QueryValue(Session("SPASS")) & "&CamID=" & Main.QueryValue(Session("SCAMID")) & "&CamName=" & Main.QueryValue(Session("wCamName")) & "&DoorName=" & Main.QueryValue(Session("wDoor")) & "&DoorIP=" & Main.QueryValue(Session("wDoor")) & "&CardName=" & Main.QueryValue(Session("wName")) & "&CardNo=" & Main.QueryValue(Session("wCardNo")) & "&TrxType=" & Main.QueryValue(Session("wTransaction")) & "&DayFrom=" & Format(wFrom, "dd") & "&MonthFrom=" & Format(wFrom, "MM") & "&YearFrom=" & Format(wFrom, "yyyy") & "&HourFrom=" & Format(wFrom, "HH") & "&MinFrom=" & Format(wFrom, "mm") & "&SecFrom=" & Format(wFrom, "ss") & "&DayTo=" & Format(wTo, "dd") & "&MonthTo=" & Format(wTo, "MM") & "&YearTo=" & Format(wTo, "yyyy") & "&HourTo=" & Format(wTo, "HH") & "&MinTo=" & Format(wTo, "mm") & "&SecTo=" & Format(wTo, "ss") & "' " & ""

                Dim script As String
                ' wURL already contains its own quotes, which is why it is concatenated straight
                ' into window.open.
                script = "<script>window.open(" & wURL & ",'_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')" & "<" & "/script>"
                Page.RegisterClientScriptBlock("SetPB", script)
            Catch ex As Exception
                Response.Write("<script>alert('Invalid transaction time for playback ! ');<" & "/script>")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Same as GoPlayBackA, but it opens CamPlayBackV.aspx.
    ''' </summary>
    Public Sub GoPlayBackV()
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim LUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim LController = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If LUnitNo <> "" Then
            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString

            Dim Connection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Connection.Open()

            Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * from Controller where UnitNo=@UnitNo", Connection)
            myCommand2.Parameters.AddWithValue("@UnitNo", LUnitNo)
            Dim myReader2 As SqlClient.SqlDataReader = myCommand2.ExecuteReader

            If myReader2.Read() Then
                If LController = "CI" Then
                    Session("wCamName") = myReader2("ExitCam").ToString
                ElseIf LController = "C0" Then
                    Session("wCamName") = myReader2("EntryCam").ToString
                Else
                    Session("wCamName") = myReader2("EntryCam").ToString
                End If
            End If

            myReader2.Close()
            Connection.Close()

            Dim script As String
            script = "<script>window.open('CamPlayBackV.aspx?Lang=" & Session("DL") & "','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')" & "<" & "/script>"
            Page.RegisterClientScriptBlock("SetPB", script)

        End If

    End Sub

    ''' <summary>
    ''' Playback for the fallback server type. It fills the same session keys as GoPlayBack from the
    ''' focused row and EntryCam, then calls ViewHtml in client VBScript with the absolute URL of
    ''' CamPlayBackN.aspx.
    ''' </summary>
    Sub GoPlayBackN()
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim LUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        If LUnitNo <> "" Then
            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
            Dim Connection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            Connection.Open()

            Dim myCommand2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("Select * from Controller where UnitNo=@UnitNo", Connection)
            myCommand2.Parameters.AddWithValue("@UnitNo", LUnitNo)
            Dim myReader2 As SqlClient.SqlDataReader = myCommand2.ExecuteReader

            If myReader2.Read() Then
                Session("wCamName") = myReader2("EntryCam").ToString
            End If
            myReader2.Close()
            Connection.Close()

            Dim wUrl As String
            Dim wserverport As String
            Dim waURL As String
            wUrl = "http://"
            wserverport = Request.ServerVariables("SERVER_PORT")
            wserverport = ":" & wserverport
            Dim script As String
            waURL = wUrl & Request.ServerVariables("SERVER_NAME") & wserverport & Request.ApplicationPath & "/CamPlayBackN.aspx"
            script = "<Script Language=""VBSCRIPT"">" + "Call ViewHtml( """ & waURL & """, False )" + "<" & "/Script>"
            Page.RegisterClientScriptBlock("AAA", script)
        End If
    End Sub

    ''' <summary>
    ''' Fills and shows Popup2 like btnAcknowledge_Click, but leaves txtAckNote as it was, so any
    ''' earlier note stays in the box.
    ''' </summary>
    Protected Sub btnAknowledge_Click(sender As Object, e As EventArgs) Handles btnAknowledge.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then Exit Sub
        Dim wID = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString
        txtAckID.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString
        txtAckDateTime.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
        txtAckDoor.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
        txtAckCardNo.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
        txtAckCardName.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
        txtAckTransaction.Text = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
        Popup2.ShowOnPageLoad = True

    End Sub

    ''' <summary>
    ''' Re-checks credentials before the acknowledge-all dialog opens. Both fields must be filled,
    ''' and then the user ID and password must match a Systemuser row exactly, including letter
    ''' case, because of the case-sensitive collation: "Admin" does not match "admin".
    ''' </summary>
    Protected Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click
        If txtUserName.Text = "" Then
            lblerrlogin.Text = GetLocalResourceObject("String1").ToString
            txtUserName.Focus()

            Exit Sub
        End If
        If txtPass.Text = "" Then
            lblerrlogin.Text = GetLocalResourceObject("String2").ToString
            txtPass.Focus()
            Exit Sub
        End If

        Dim myConnection As New SqlClient.SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            myConnection.Open()
            ' Any matching row is enough, and no role is checked here. The matched user is not
            ' stored, so the log written later still names Session("Username").
            Dim myCommand As New SqlClient.SqlCommand("Select * from Systemuser WHere userid COLLATE Latin1_General_CS_AS =@UserId AND passwd COLLATE Latin1_General_CS_AS =@Passwd", myConnection)
            myCommand.Parameters.AddWithValue("@UserId", txtUserName.Text)
            myCommand.Parameters.AddWithValue("@Passwd", txtPass.Text)
            Dim myReader As SqlClient.SqlDataReader = myCommand.ExecuteReader

            If myReader.Read Then
            Else
                lblerrlogin.Text = GetLocalResourceObject("String3").ToString
                txtUserName.Focus()
                ' Exit Sub inside the Try still runs the Finally, so the connection is closed on a
                ' failed login too.
                Exit Sub
            End If
            ASPxPopupLogin.ShowOnPageLoad = False
            txtUserName.Text = ""
            txtPass.Text = ""

            ' Popup2 opens with the values btnAcknowledge2_Click left in it, including the "ALL"
            ' marker, so the next confirmation acknowledges every alarm.
            Popup2.ShowOnPageLoad = True

        Catch ex As Exception
            ' This message is fixed English text, while the other login messages come from the
            ' page's local resources.
            lblerrlogin.Text = "Database error, please try again."
        Finally
            myConnection.Close()
        End Try
    End Sub

End Class
