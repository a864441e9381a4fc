Imports System.Data.SqlClient
Imports System.Configuration
Imports VideoOS.Sdk.SystemInformation
Imports VideoOS.Sdk
Imports System.Drawing
Imports System.Web.UI.WebControls

Partial Public Class Main
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Holds the video SDK connection object built by CheckCamServer. It stays Nothing until that
    ''' function runs, and because ASP.NET creates a new page instance for each request, it never
    ''' carries over from one postback to the next.
    ''' </summary>
    Private m_systemInfo As VideoOS.Sdk.SystemInformation.SystemInfo

    ''' <summary>
    ''' Read-only access to m_systemInfo. CheckCamServer tests IsConnected through this property
    ''' right after assigning the field, so reading it earlier in the same request yields Nothing.
    ''' </summary>
    Public ReadOnly Property SystemInfo() As VideoOS.Sdk.SystemInformation.SystemInfo
        Get
            Return m_systemInfo
        End Get
    End Property
    ''' <summary>
    ''' Runs before controls are created, so the culture chosen here governs resource lookup and
    ''' every culture-sensitive conversion later in the request, including the CDate parse in
    ''' GoPlayBackE and the DateTime.Today strings in GoWatch. Session("DL") holds a culture name
    ''' such as "pt-BR"; a missing or empty value falls back to "en-US".
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim cultureName As String
        ' The comparison with "" is true both for an empty string and for a session key that was
        ' never set, because VB treats Nothing as an empty string in this comparison, so ToString
        ' below only runs on a real value.
        If Not (Session("DL") = "") Then
            cultureName = Session("DL").ToString()
        Else
            cultureName = "en-US"
        End If

        Me.UICulture = cultureName
        Me.Culture = cultureName
        ' CreateSpecificCulture turns a neutral name such as "pt" into a specific culture, which
        ' number and date formatting require. The UI culture below may stay neutral so resource
        ' lookup can fall back. An unknown culture name throws here and fails the whole request.
        Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(cultureName)
        Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(cultureName)

        MyBase.InitializeCulture()
    End Sub
    ''' <summary>
    ''' Checks for a login session first. On the first GET only, it then sets up the buttons, timer
    ''' and client handlers and binds the grid. Postbacks skip all of this and rely on view state
    ''' and the grid's callbacks.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' A missing or empty Session("Username") counts as not logged in, and the browser is
            ' redirected to the login page before any grid data is loaded.
            If Session("Username") = "" Then
                Response.Redirect("~/Login.aspx")
            End If
        Catch ex As Exception
        End Try

        ' Setup runs only on the initial request; button clicks and callbacks reuse the state
        ' restored from view state, so nothing here is repeated after a postback.
        If Not Page.IsPostBack Then

            ' For camera server types G, A, V and E the watch button is disabled. This matches
            ' btnPopWatch_Click, which opens a watch window only for M and N.
            If ConfigurationSettings.AppSettings("CamServer") = "G" Then
                btnPopWatch.Enabled = False
            ElseIf ConfigurationSettings.AppSettings("CamServer") = "A" Then
                btnPopWatch.Enabled = False
            ElseIf ConfigurationSettings.AppSettings("CamServer") = "V" Then
                btnPopWatch.Enabled = False
            ElseIf ConfigurationSettings.AppSettings("CamServer") = "E" Then
                btnPopWatch.Enabled = False
            End If


            'add for refresh time setting
            If (Val(System.Configuration.ConfigurationManager.AppSettings("LiveTransactionRefreshTime")) < 1000) Or (Val(System.Configuration.ConfigurationManager.AppSettings("LiveTransactionRefreshTime")) > 300000) Then
                ' The setting is outside the accepted 1000 to 300000 ms range. Val reads only the
                ' leading number, so a missing or non-numeric value gives 0 and lands here as 1000
                ' ms, as does anything above 300000. For example, "500" gives 1000, while "5000"
                ' passes to the Else branch.
                timer.Interval = 1000
            Else
                ' CInt cannot overflow here because the value is already known to lie between 1000
                ' and 300000.
                timer.Interval = CInt(Val(System.Configuration.ConfigurationManager.AppSettings("LiveTransactionRefreshTime")))
            End If
            '-----add for refresh time setting

            Me.Page.RegisterStartupScript("MyScript", "<script language=javascript>function DelayFun() {  }</script>")
            ' Pressing the mouse on the grid stops the client timer, so no refresh fires while the
            ' button is held. Releasing it restarts the timer at a fixed 1000 ms, whatever
            ' interval the server set above.
            DataGrid.Attributes("onmousedown") = "timer.SetEnabled(false);timer.SetInterval(3000);"
            DataGrid.Attributes("onmouseup") = "timer.SetInterval(1000);timer.SetEnabled(true);"


            ' When Utility.CheckVideo returns False, the live, playback and watch buttons are
            ' hidden entirely, which overrides the Enabled setting made for btnPopWatch above.
            Dim Ut As New Utility
            If Not Ut.CheckVideo Then
                btnPopLive.Visible = False
                btnPopPlayBack.Visible = False
                btnPopWatch.Visible = False
            End If
            Ut = Nothing
            ' First binding of the grid. Later refreshes arrive through DataGrid_CustomCallback,
            ' which calls the same method.
            BindGrid()
        End If
    End Sub
    ''' <summary>
    ''' Loads the 20 newest rows of tblTransactionLive into the grid. For pt-BR, es-ES and zh-CN,
    ''' the Transaction column comes from a per-language lookup table (Table05, Table02, Table04)
    ''' joined on TrCode. Because the join is inner, a row whose TrCode has no entry in that table
    ''' is left out. Every other language reads the stored Transaction column.
    ''' </summary>
    Public Sub BindGrid()


        ' SqlDataAdapter.Fill opens a closed connection itself and closes it again afterwards, so
        ' no explicit Open is needed before the Fill below.
        Dim objConnection As New SqlConnection(ConfigurationSettings.AppSettings("ConnStr"))
        ' Read Web.Config File
        ' Create Instance of DataAdapter and DataSet Object 
        Dim sql As String = ""

        ' Guards the session read. If reading Session("DL") throws, the Catch falls back to the
        ' default-language query.
        Try
            If Session("DL") = "pt-BR" Then
                ' TrDateTime is the text concatenation of TrDate, a space and TrTime. The grid,
                ' GoWatch and the playback methods read this alias by name, so every variant of
                ' the query must produce it; rows are ordered descending on this combined value.
                sql = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, Table05.Table05_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive INNER JOIN Table05 ON tblTransactionLive.TrCode = Table05.Table05_01 ORDER BY TrDateTime DESC"
            ElseIf Session("DL") = "es-ES" Then
                sql = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, Table02.Table02_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive INNER JOIN Table02 ON tblTransactionLive.TrCode = Table02.Table02_01 ORDER BY TrDateTime DESC"
            ElseIf Session("DL") = "zh-CN" Then
                sql = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, Table04.Table04_02 AS [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive INNER JOIN Table04 ON tblTransactionLive.TrCode = Table04.Table04_01 ORDER BY TrDateTime DESC"
            Else
                ' All four query variants return the same column names, including [Transaction],
                ' because the grid columns, the row coloring and the Go methods read them by name.
                sql = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive ORDER BY TrDateTime DESC"
            End If
        Catch ex As Exception
            sql = "SELECT TOP 20 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransactionLive ORDER BY TrDateTime DESC"
        End Try
        ' The adapter gets the SQL text and the unopened connection; both are released at the end
        ' of this method.
        Dim myDataAdapter As New SqlDataAdapter(sql, objConnection)
        ' Create DataSet
        Dim myDataSet As New DataSet()


        ' Get Command Results
        myDataAdapter.Fill(myDataSet, "Transaction2")


        ' Bind DataGrid
        DataGrid.DataSource = myDataSet
        ' During rendering the grid raises HtmlRowPrepared once per data row, so each bound row
        ' triggers one GetTrCodeColor lookup.
        DataGrid.DataBind()


        ' Clean up Objects 
        myDataAdapter.Dispose()
        ' Closing a connection that Fill has already closed has no further effect; Dispose returns
        ' it to the connection pool.
        objConnection.Close()
        objConnection.Dispose()
    End Sub
    ''' <summary>
    ''' Any client-side callback on the grid reruns the full query, so the rows shown reflect the
    ''' current contents of tblTransactionLive.
    ''' </summary>
    Protected Sub DataGrid_CustomCallback(ByVal sender As Object, ByVal e As DevExpress.Web.ASPxGridView.ASPxGridViewCustomCallbackEventArgs) Handles DataGrid.CustomCallback
        BindGrid()
    End Sub
    ''' <summary>
    ''' Sets each data row's text color from its TrCode; header and other non-data rows are skipped.
    ''' Each GetTrCodeColor call opens its own connection, so binding 20 rows costs 20 extra
    ''' queries.
    ''' </summary>
    Protected Sub DataGrid_HtmlRowPrepared(ByVal sender As Object, ByVal e As DevExpress.Web.ASPxGridView.ASPxGridViewTableRowEventArgs) Handles DataGrid.HtmlRowPrepared
        If e.RowType = DevExpress.Web.ASPxGridView.GridViewRowType.Data Then
            e.Row.ForeColor = GetTrCodeColor(e.GetValue("TrCode").ToString())
        End If

    End Sub
    ''' <summary>
    ''' Looks up TrCode_02 in the TrCode table for the given code and maps the color name to a
    ''' Color. Only Blue, Red, Yellow and Orange change the default; Black and any unlisted name
    ''' such as "Green" leave it black. With no row or an empty value, a fixed list of codes
    ''' supplies the color instead. Any database error also returns black.
    ''' </summary>
    Public Function GetTrCodeColor(ByVal code As String) As System.Drawing.Color
        Dim sColor As String = ""
        Dim returnColor As System.Drawing.Color = System.Drawing.Color.Black

        Dim cn As SqlConnection
        cn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))

        Dim strSQL As String = ""
        Try
            cn.Open()
            strSQL = "Select TrCode_02 from TrCode Where Code=@Code"
            Dim cmd As New SqlCommand(strSQL, cn)
            ' The code is passed as a parameter, so its text never becomes part of the SQL string.
            cmd.Parameters.AddWithValue("@Code", Convert.ToString(code))
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader
            ' Only the first matching row is read. With no row, sColor stays "" and the fixed code
            ' list below decides.
            If dr.Read() Then
                sColor = dr(0).ToString
            End If
            dr.Close()

            ' Worked cases: a code with no table entry and value "C2" gives blue, "C6" gives red,
            ' and any other code gives black; a stored "Orange" gives orange whatever the code.
            Select Case sColor
                Case ""
                    Select Case code
                        ' Select Case takes the first matching Case, so "C%", which appears in
                        ' both lists, resolves to red.
                        Case "C6", "CG", "CJ", "Cs", "Cq", "CW", "Cz", "F1", "F2", "C%"
                            returnColor = System.Drawing.Color.Red
                        Case "C%", "C2"
                            returnColor = System.Drawing.Color.Blue
                    End Select
                ' "Black" is listed so it matches and keeps the default black set at the start.
                Case "Black"
                Case "Blue"
                    returnColor = System.Drawing.Color.Blue
                Case "Red"
                    returnColor = System.Drawing.Color.Red
                Case "Yellow"
                    returnColor = System.Drawing.Color.Yellow
                Case "Orange"
                    returnColor = System.Drawing.Color.Orange
            End Select
            Return returnColor
        Catch ex As Exception
            ' A failed open or query is swallowed, and the row is drawn black, so rendering
            ' continues past a lookup error.
            Return Color.Black
        Finally
            ' The Finally block closes the connection on both the normal and the error return
            ' path.
            cn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Calls GoLive directly, without the CamServer dispatch or the connection check that
    ''' btnPopLive_Click performs.
    ''' </summary>
    Protected Sub BtnLive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnLive.Click
        GoLive()
    End Sub

    ''' <summary>
    ''' Calls GoWatch directly, without the CamServer dispatch or the connection check that
    ''' btnPopWatch_Click performs.
    ''' </summary>
    Protected Sub btnWatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWatch.Click
        GoWatch()
    End Sub
    ''' <summary>
    ''' Shared pattern of all GoLive variants: require a focused grid row, read its UnitNo and
    ''' TrCode, and find the unit's Controller row to pick a camera name. It then joins Table11 and
    ''' Table16 on that name to find the camera's server and stores the results in Session for the
    ''' popup page. This variant stores a ready http URL plus the two credential fields and opens
    ''' LiveCam.aspx.
    ''' </summary>
    Public Sub GoLive()

        ' FocusedRowIndex is -1 when no row has focus; the method shows a message and returns
        ' without touching the session.
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        ' An empty UnitNo ends the method silently, with no popup and no message.
        If Not sUnitNo = "" Then

            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                ' TrCode "CI" selects the ExitCam column; "C0" and every other code select
                ' EntryCam.
                If sTrCode = "CI" Then
                    Session("SCAMNAME") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                Else
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                End If
            Else
                ' Without a Controller row the camera name is empty, so the query below only finds
                ' a camera whose Table16_02 is empty.
                Session("SCAMNAME") = ""
            End If
            oReader.Close()


            ' The second command reuses the open connection, which works only because the first
            ' reader was closed above; a SqlConnection serves one open reader at a time unless
            ' multiple active result sets are enabled.
            Dim Cm As New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Cn)
            Cm.Parameters.AddWithValue("@CamName", Convert.ToString(Session("SCAMNAME")))
            oReader = Cm.ExecuteReader
            If oReader.Read Then
                Session("URL") = "http://" & oReader("Table11_02").ToString & ":" & oReader("Table11_03").ToString
                Session("SID") = oReader("Table11_05").ToString
                Session("SPASS") = oReader("Table11_06").ToString
            End If
            oReader.Close()
            Cn.Close()

            ' The registered block is emitted near the start of the form, so the window opens as
            ' soon as the returned page is parsed. Registering under the key "SetLive" allows only
            ' one such block per response.
            Dim sScript As String = "<script>window.open('LiveCam.aspx','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')</script>"
            Me.Page.RegisterClientScriptBlock("SetLive", sScript)

        End If

    End Sub
    ''' <summary>
    ''' Does the same two lookups as GoLive but stores host, port and camera id separately in SIP,
    ''' SPORT and SCAMID. All five keys are cleared when no camera row matches, so the popup sees
    ''' empty values rather than values left from earlier. The window is opened through a client
    ''' VBScript ViewHtml call with an absolute URL.
    ''' </summary>
    Public Sub GoLiveN()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If Not sUnitNo = "" Then

            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                If sTrCode = "CI" Then
                    Session("SCAMNAME") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                Else
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                End If
            Else
                Session("SCAMNAME") = ""
            End If
            oReader.Close()
            Dim Cm As New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Cn)
            Cm.Parameters.AddWithValue("@CamName", Convert.ToString(Session("SCAMNAME")))
            oReader = Cm.ExecuteReader
            If oReader.Read Then
                Session("SIP") = oReader("Table11_02").ToString
                Session("SPORT") = oReader("Table11_03").ToString
                ' Table16_03 comes from the camera table, Table16, while host, port and
                ' credentials come from Table11.
                Session("SCAMID") = oReader("Table16_03").ToString
                Session("SID") = oReader("Table11_05").ToString
                Session("SPASS") = oReader("Table11_06").ToString
            Else
                Session("SIP") = ""
                Session("SPORT") = ""
                Session("SCAMID") = ""
                Session("SID") = ""
                Session("SPASS") = ""
            End If
            oReader.Close()
            Cn.Close()

            Dim url As String = "http://"
            Dim port As String = Request.ServerVariables("SERVER_PORT")
            port = ":" & port
            Dim serverURL As String = url + Request.ServerVariables("SERVER_NAME") + port + Request.ApplicationPath + "/LiveCamN.aspx"

            ' Chr(34) wraps the URL in double quotes for the VBScript call. The block uses the key
            ' "AAA", the same key as GoWatchN and GoPlayBackN, so at most one of them registers
            ' per response.
            Me.Page.RegisterClientScriptBlock("AAA", "<Script Language=" + Chr(34) + "VBSCRIPT" + Chr(34) + ">Call ViewHtml( " & Chr(34) & serverURL & Chr(34) & ", False )</Script>")
        End If

    End Sub
    ''' <summary>
    ''' Fills the same five session keys as GoLiveN, clearing them when no camera matches, and then
    ''' opens LiveCamG.aspx in a new window.
    ''' </summary>
    Public Sub GoLiveG()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If Not sUnitNo = "" Then

            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                If sTrCode = "CI" Then
                    Session("SCAMNAME") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                Else
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                End If
            Else
                Session("SCAMNAME") = ""
            End If
            oReader.Close()
            Dim Cm As New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Cn)
            Cm.Parameters.AddWithValue("@CamName", Convert.ToString(Session("SCAMNAME")))
            oReader = Cm.ExecuteReader
            If oReader.Read Then
                Session("SIP") = oReader("Table11_02").ToString
                Session("SPORT") = oReader("Table11_03").ToString
                Session("SCAMID") = oReader("Table16_03").ToString
                Session("SID") = oReader("Table11_05").ToString
                Session("SPASS") = oReader("Table11_06").ToString
            Else
                Session("SIP") = ""
                Session("SPORT") = ""
                Session("SCAMID") = ""
                Session("SID") = ""
                Session("SPASS") = ""
            End If
            oReader.Close()
            Cn.Close()
            Dim sScript As String = "<script>window.open('LiveCamG.aspx','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')</script>"
            Me.Page.RegisterClientScriptBlock("SetLive", sScript)

        End If

    End Sub
    ''' <summary>
    ''' Fills the same five session keys as GoLiveN, clearing them when no camera matches, and then
    ''' opens LiveCamA.aspx in a new window.
    ''' </summary>
    Public Sub GoLiveA()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If Not sUnitNo = "" Then

            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                If sTrCode = "CI" Then
                    Session("SCAMNAME") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                Else
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                End If
            Else
                Session("SCAMNAME") = ""
            End If
            oReader.Close()
            Dim Cm As New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Cn)
            Cm.Parameters.AddWithValue("@CamName", Convert.ToString(Session("SCAMNAME")))
            oReader = Cm.ExecuteReader
            If oReader.Read Then
                Session("SIP") = oReader("Table11_02").ToString
                Session("SPORT") = oReader("Table11_03").ToString
                Session("SCAMID") = oReader("Table16_03").ToString
                Session("SID") = oReader("Table11_05").ToString
                Session("SPASS") = oReader("Table11_06").ToString
            Else
                Session("SIP") = ""
                Session("SPORT") = ""
                Session("SCAMID") = ""
                Session("SID") = ""
                Session("SPASS") = ""
            End If
            oReader.Close()
            Cn.Close()
            Dim sScript As String = "<script>window.open('LiveCamA.aspx','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')</script>"
            Me.Page.RegisterClientScriptBlock("SetLive", sScript)

        End If
    End Sub
    ''' <summary>
    ''' Same lookups as GoLiveN, except that SIP receives a tcp address built in SQL from Table11_02
    ''' and Table11_04, while SPORT still holds Table11_03. LiveCamV.aspx then opens in a new
    ''' window.
    ''' </summary>
    Public Sub GoLiveV()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If Not sUnitNo = "" Then

            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                If sTrCode = "CI" Then
                    Session("SCAMNAME") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                Else
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                End If
            Else
                Session("SCAMNAME") = ""
            End If
            oReader.Close()
            Dim Cm As New SqlCommand("select *,'tcp://' + Table11_02 + ':' + Table11_04 as aURL from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Cn)
            Cm.Parameters.AddWithValue("@CamName", Convert.ToString(Session("SCAMNAME")))
            oReader = Cm.ExecuteReader
            If oReader.Read Then
                Session("SIP") = oReader("aURL").ToString
                Session("SPORT") = oReader("Table11_03").ToString
                Session("SCAMID") = oReader("Table16_03").ToString
                Session("SID") = oReader("Table11_05").ToString
                Session("SPASS") = oReader("Table11_06").ToString
            Else
                Session("SIP") = ""
                Session("SPORT") = ""
                Session("SCAMID") = ""
                Session("SID") = ""
                Session("SPASS") = ""
            End If
            oReader.Close()
            Cn.Close()
            Dim sScript As String = "<script>window.open('LiveCamV.aspx','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')</script>"
            Me.Page.RegisterClientScriptBlock("SetLive", sScript)

        End If


    End Sub
    ''' <summary>
    ''' Resolves the camera as in the other variants and stores the values in Session. It then also
    ''' passes them in the query string of LiveCam_ExacqVision.aspx, which opens in a new window.
    ''' </summary>
    Public Sub GoLiveE()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If Not sUnitNo = "" Then

            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                If sTrCode = "CI" Then
                    Session("SCAMNAME") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                Else
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                End If
            Else
                Session("SCAMNAME") = ""
            End If
            oReader.Close()
            Dim Cm As New SqlCommand("select *,'http://' + Table11_02 + ':' + Table11_04 as aURL from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Cn)
            Cm.Parameters.AddWithValue("@CamName", Convert.ToString(Session("SCAMNAME")))
            oReader = Cm.ExecuteReader
            If oReader.Read Then
                ' Here SIP holds Table11_01, the join key of Table11, and it is sent below as
                ' ServerName.
                Session("SIP") = oReader("Table11_01").ToString
                Session("SPORT") = oReader("Table11_03").ToString
                Session("SCAMID") = oReader("Table16_03").ToString
                Session("SID") = oReader("Table11_05").ToString
                Session("SPASS") = oReader("Table11_06").ToString
            Else
                Session("SIP") = ""
                Session("SPORT") = ""
                Session("SCAMID") = ""
                Session("SID") = ""
                Session("SPASS") = ""
            End If
            oReader.Close()
            Cn.Close()
            Dim sScript As String = ""
            ' Each session value goes through QueryValue, which URL-encodes it and escapes single
            ' quotes, because the whole URL sits inside a single-quoted JavaScript string.
            ' DoorName, DoorIP and CardName carry fixed text, and CardNo is empty.
            sScript = "'LiveCam_ExacqVision.aspx?ServerName=" & QueryValue(Session("SIP")) & "&LoginID=" & QueryValue(Session("SID")) & "&LoginPwd=" & QueryValue(Session("SPASS")) & "&CamID=" & QueryValue(Session("SCAMID")) & "&CamName=" & QueryValue(Session("SCAMNAME")) & "&DoorName=" & "DN" & "&DoorIP=" & "DIP" & "&CardName=" & "CN" & "&CardNo=" & "" & "'" & ""
            ' The quoted URL built above becomes the first argument of window.open; the other
            ' arguments request a resizable window without toolbar, menu bar or location bar.
            sScript = "<script>window.open(" & sScript & ",'_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')</script>"

            Me.Page.RegisterClientScriptBlock("SetLive", sScript)

        End If


    End Sub
    ''' <summary>
    ''' Stores the camera server's Table11_01, Table11_02 and Table11_03 under the DF session keys,
    ''' with the credentials in SID and SPASS, for LiveCamD.aspx. There is no Else branch, so when
    ''' no camera matches, these keys keep their earlier values.
    ''' </summary>
    Public Sub GoLiveD()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If Not sUnitNo = "" Then

            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                If sTrCode = "CI" Then
                    Session("SCAMNAME") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                Else
                    Session("SCAMNAME") = oReader("EntryCam").ToString()
                End If
            Else
                Session("SCAMNAME") = ""
            End If
            oReader.Close()
            Dim Cm As New SqlCommand("select * from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Cn)
            Cm.Parameters.AddWithValue("@CamName", Convert.ToString(Session("SCAMNAME")))
            oReader = Cm.ExecuteReader
            If oReader.Read Then
                Session("DFServerName") = oReader("Table11_01").ToString
                Session("DFServerIP") = oReader("Table11_02").ToString
                Session("DFServerPort") = oReader("Table11_03").ToString
                Session("SID") = oReader("Table11_05").ToString
                Session("SPASS") = oReader("Table11_06").ToString
            End If
            oReader.Close()
            Cn.Close()

            Dim sScript As String = "<script>window.open('LiveCamD.aspx','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')</script>"
            Me.Page.RegisterClientScriptBlock("SetLive", sScript)

        End If

    End Sub

    ''' <summary>
    ''' Builds an SDK SystemInfo from the first Table11 row and reports whether it is connected. The
    ''' btnPop handlers call it before any M-type action and show an alert instead of opening a
    ''' window when it returns False.
    ''' </summary>
    Function CheckCamServer() As Boolean
        Dim URL As String
        Dim ID As String
        Dim PASS As String
        Dim strSql As String = ""

        Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Cn.Open()
        Dim Cm As New SqlCommand("Select * from Table11", Cn)
        Dim oReader As SqlDataReader
        oReader = Cm.ExecuteReader
        ' Only the first row of an unordered "Select * from Table11" is used, so the server row
        ' chosen is whichever SQL Server returns first. With an empty table, URL, ID and PASS stay
        ' Nothing.
        If oReader.Read Then
            URL = "http://" & oReader("Table11_02").ToString() + ":" & oReader("Table11_03").ToString
            ID = oReader("Table11_05").ToString
            PASS = oReader("Table11_06").ToString
        End If
        oReader.Close()
        Cn.Close()
        Cn.Dispose()
        ' Each call replaces m_systemInfo with a new object using Basic authentication; the
        ' SystemInfo property then exposes it.
        m_systemInfo = New VideoOS.Sdk.SystemInformation.SystemInfo(URL, ID, PASS, AuthenticationType.Basic)

        ' IsConnected alone decides the result; no other state is checked.
        If SystemInfo.IsConnected Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Fills the w session keys read by CamWatch.aspx: card number, name, door, six camera names
    ''' and an entry and exit time. The times come from pairing the focused transaction with the
    ''' newest transaction of the opposite code for the same unit and card in tblTransaction.
    ''' </summary>
    Public Sub GoWatch()

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If
        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sqlConn As SqlConnection
        Dim Cm As SqlCommand
        Dim oDr As SqlDataReader


        If Not sUnitNo = "" Then

            ' Card, name and door are copied from the focused grid row before any database work,
            ' so they are set even if a later query fails.
            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString

            sqlConn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            sqlConn.Open()
            Cm = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", sqlConn)
            Cm.Parameters.AddWithValue("@UnitNo", sUnitNo)

            oDr = Cm.ExecuteReader
            If oDr.Read Then
                ' Here wCamName, wCamName2 and wCamName3 hold EntryCam, EntryCam1 and EntryCam2.
                ' GoWatchN stores the same columns under wCamName, wCamName1 and wCamName2, so the
                ' two watch pages read different keys.
                Session("wCamName") = oDr("EntryCam").ToString
                Session("wCamName2") = oDr("EntryCam1").ToString
                Session("wCamName3") = oDr("EntryCam2").ToString
                Session("wExitCam") = oDr("ExitCam").ToString
                Session("wExitCam1") = oDr("ExitCam1").ToString
                Session("wExitCam2") = oDr("ExitCam2").ToString
            End If
            oDr.Close()

            ' Both times default to today's date at midnight, formatted with the current culture.
            ' They stay that way when the code matches neither pair below or no matching row
            ' exists.
            Session("wExit") = DateTime.Today.ToString
            Session("wEntry") = DateTime.Today.ToString
            Dim strSql As String = ""
            ' The zero and letter-O spellings "C0" and "CO" are treated alike here, as are "C1"
            ' and "CI" in the ElseIf branch.
            If DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "C0" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "CO" Then
                ' For a C0 or CO row, this finds the newest CI or C1 row, by highest ID, for the
                ' same unit and card. For example, a focused row at 09:00 with a matching row at
                ' 08:30 gives wEntry 09:00 and wExit 08:30; with no match, only wEntry is set.
                strSql = "SELECT TOP 1 ID, TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, TrCode FROM tblTransaction Where UnitNo=@UnitNo AND CardNo=@CardNo AND (TrCode='CI' Or TrCode='C1') ORDER BY ID DESC"
                Cm = New SqlCommand(strSql, sqlConn)
                Cm.Parameters.AddWithValue("@UnitNo", sUnitNo)
                Cm.Parameters.AddWithValue("@CardNo", DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString)
                oDr = Cm.ExecuteReader

                If oDr.Read Then
                    Session("wExit") = oDr("TrDateTime").ToString()
                    Session("wEntry") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString()
                Else
                    Session("wEntry") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString()
                End If

            ElseIf DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "C1" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "CI" Then
                ' Mirror case: for a C1 or CI row, the focused row's time becomes wExit, and the
                ' newest C0 or CO row of the same unit and card, if any, supplies wEntry.
                strSql = "SELECT TOP 1 ID, TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, TrCode FROM tblTransaction Where UnitNo=@UnitNo AND CardNo=@CardNo AND (TrCode='C0' Or TrCode='CO') ORDER BY ID DESC"
                Dim Cm2 As SqlCommand = New SqlCommand(strSql, sqlConn)
                Cm2.Parameters.AddWithValue("@UnitNo", sUnitNo)
                Cm2.Parameters.AddWithValue("@CardNo", DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString)
                oDr = Cm2.ExecuteReader
                If oDr.Read Then
                    Session("wExit") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString()
                    Session("wEntry") = oDr("TrDateTime").ToString()
                Else
                    Session("wExit") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString()
                End If
            End If

            ' wTime copies wEntry, so it is today's midnight string when no entry time was found.
            Session("wTime") = Session("wEntry")
            oDr.Close()

            sqlConn.Close()


            ' Response.Write during a postback event puts this script ahead of the rendered page
            ' markup, so the browser runs it before the page body loads.
            Response.Write("<script>")
            Response.Write("window.open('CamWatch.aspx','_blank')")
            Response.Write("</script>")
        End If


    End Sub
    ''' <summary>
    ''' Same pairing logic as GoWatch for the N server type. It stores the six camera columns under
    ''' different keys and opens CamWatchN.aspx through the client ViewHtml call, using an absolute
    ''' URL built from the request's server variables.
    ''' </summary>
    Public Sub GoWatchN()
        Dim sUnitNo As String
        Dim sqlConn As SqlConnection
        Dim Cm As SqlCommand
        Dim oDr As SqlDataReader

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        sUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString

        If Not sUnitNo = "" Then

            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString

            sqlConn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            sqlConn.Open()
            Cm = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", sqlConn)
            Cm.Parameters.AddWithValue("@UnitNo", sUnitNo)

            oDr = Cm.ExecuteReader
            If oDr.Read Then
                ' Here EntryCam1 and EntryCam2 go to wCamName1 and wCamName2, and the exit cameras
                ' to wExitCam, wExitCam1 and wExitCam2.
                Session("wCamName") = oDr("EntryCam").ToString
                Session("wExitCam") = oDr("ExitCam").ToString
                Session("wCamName1") = oDr("EntryCam1").ToString
                Session("wExitCam1") = oDr("ExitCam1").ToString
                Session("wCamName2") = oDr("EntryCam2").ToString
                Session("wExitCam2") = oDr("ExitCam2").ToString
            End If
            oDr.Close()


            Session("wExit") = DateTime.Today.ToString
            Session("wEntry") = DateTime.Today.ToString
            Dim strSql As String = ""
            If DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "C0" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "CO" Then

                ' For a C0 or CO row, the newest CI or C1 row of the same unit and card becomes
                ' wExit, and the focused row becomes wEntry.
                strSql = "SELECT TOP 1 ID, TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, TrCode FROM tblTransaction Where UnitNo=@UnitNo AND CardNo=@CardNo AND (TrCode='CI' Or TrCode='C1') ORDER BY ID DESC"
                Dim Cm1 As SqlCommand = New SqlCommand(strSql, sqlConn)
                Cm1.Parameters.AddWithValue("@UnitNo", sUnitNo)
                Cm1.Parameters.AddWithValue("@CardNo", DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString)
                oDr = Cm1.ExecuteReader
                If oDr.Read Then
                    Session("wExit") = oDr("TrDateTime").ToString()
                    Session("wEntry") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString()
                Else
                    Session("wEntry") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString()
                End If

            ElseIf DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "C1" Or DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString = "CI" Then
                ' For a C1 or CI row, the focused row becomes wExit, and the newest C0 or CO row,
                ' if one exists, becomes wEntry.
                strSql = "SELECT TOP 1 ID, TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, TrCode FROM tblTransaction Where UnitNo=@UnitNo AND CardNo=@CardNo AND (TrCode='C0' Or TrCode='CO') ORDER BY ID DESC"
                Dim Cm2 As SqlCommand = New SqlCommand(strSql, sqlConn)
                Cm2.Parameters.AddWithValue("@UnitNo", sUnitNo)
                Cm2.Parameters.AddWithValue("@CardNo", DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString)
                oDr = Cm2.ExecuteReader
                If oDr.Read Then
                    Session("wExit") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString()
                    Session("wEntry") = oDr("TrDateTime").ToString()
                Else
                    Session("wExit") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString()
                End If
            End If

            Session("wTime") = Session("wEntry")

            oDr.Close()

            sqlConn.Close()

            Dim url As String = "http://"
            Dim port As String = Request.ServerVariables("SERVER_PORT")
            port = ":" & port
            ' Built the same way as in GoLiveN: http, server name, port and application path,
            ' followed by the page name CamWatchN.aspx.
            Dim serverURL As String = url + Request.ServerVariables("SERVER_NAME") + port + Request.ApplicationPath + "/CamWatchN.aspx"


            Me.Page.RegisterClientScriptBlock("AAA", "<Script Language=" + Chr(34) + "VBSCRIPT" + Chr(34) + ">Call ViewHtml( " & Chr(34) & serverURL & Chr(34) & ", False )</Script>")

        End If


    End Sub
    ''' <summary>
    ''' Records the focused row's card, name, door, transaction text and TrDateTime in the w session
    ''' keys and stores the chosen camera in wCamName. It then opens CamPlayBack.aspx with the
    ''' current language in the query string.
    ''' </summary>
    Public Sub GoPlayBack()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If Not sUnitNo = "" Then

            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            ' wTime holds the grid's combined date-and-time text exactly as the query produced it,
            ' not a parsed DateTime.
            Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString

            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                ' As in the live methods, "CI" selects ExitCam, and every other code selects
                ' EntryCam. Without a Controller row, wCamName keeps its previous value.
                If sTrCode = "CI" Then
                    Session("wCamName") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("wCamName") = oReader("EntryCam").ToString()
                Else
                    Session("wCamName") = oReader("EntryCam").ToString()
                End If

            End If


            oReader.Close()

            Cn.Close()

            Response.Write("<script>")
            ' Lang carries Session("DL"), for example "es-ES", so the popup can show the same
            ' language as this page.
            Response.Write("window.open('CamPlayBack.aspx?Lang=" & Session("DL") & "','_blank')")
            Response.Write("</script>")
        End If

    End Sub
    ''' <summary>
    ''' Same session filling as GoPlayBack, then opens CamPlayBackG.aspx in a resizable window
    ''' through a script block registered under "SetPB".
    ''' </summary>
    Public Sub GoPlayBackG()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If Not sUnitNo = "" Then

            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                If sTrCode = "CI" Then
                    Session("wCamName") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("wCamName") = oReader("EntryCam").ToString()
                Else
                    Session("wCamName") = oReader("EntryCam").ToString()
                End If

            End If


            oReader.Close()

            Cn.Close()
            Dim sScript As String
            sScript = "<script>window.open('CamPlayBackG.aspx?Lang=" & Session("DL") & "','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')" & "</script>"
            Me.Page.RegisterClientScriptBlock("SetPB", sScript)

        End If


    End Sub
    ''' <summary>
    ''' Same session filling as GoPlayBack, then opens CamPlayBackA.aspx in a resizable window
    ''' through a script block registered under "SetPB".
    ''' </summary>
    Public Sub GoPlayBackA()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If Not sUnitNo = "" Then

            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                If sTrCode = "CI" Then
                    Session("wCamName") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("wCamName") = oReader("EntryCam").ToString()
                Else
                    Session("wCamName") = oReader("EntryCam").ToString()
                End If

            End If


            oReader.Close()

            Cn.Close()
            Dim sScript As String
            sScript = "<script>window.open('CamPlayBackA.aspx?Lang=" & Session("DL") & "','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')" & "</script>"
            Me.Page.RegisterClientScriptBlock("SetPB", sScript)


        End If
    End Sub
    ''' <summary>
    ''' Same session filling as GoPlayBack, then opens CamPlayBackV.aspx in a resizable window
    ''' through a script block registered under "SetPB".
    ''' </summary>
    Public Sub GoPlayBackV()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If Not sUnitNo = "" Then

            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                If sTrCode = "CI" Then
                    Session("wCamName") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("wCamName") = oReader("EntryCam").ToString()
                Else
                    Session("wCamName") = oReader("EntryCam").ToString()
                End If

            End If


            oReader.Close()

            Cn.Close()
            Dim sScript As String
            sScript = "<script>window.open('CamPlayBackV.aspx?Lang=" & Session("DL") & "','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')" & "</script>"
            Me.Page.RegisterClientScriptBlock("SetPB", sScript)

        End If
    End Sub
    ''' <summary>
    ''' Fills the playback session keys and resolves the camera's server as in GoLiveE. It then
    ''' opens PlayCam_ExacqVision.aspx with a time window from 10 seconds before to 10 seconds after
    ''' the transaction, each end split into separate date and time fields.
    ''' </summary>
    Public Sub GoPlayBackE()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If Not sUnitNo = "" Then

            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString

            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                If sTrCode = "CI" Then
                    Session("wCamName") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("wCamName") = oReader("EntryCam").ToString()
                Else
                    Session("wCamName") = oReader("EntryCam").ToString()
                End If

            End If


            oReader.Close()
            ' The camera name comes from wCamName, chosen above by TrCode, and not from SCAMNAME
            ' as in the live methods.
            Dim Cm As New SqlCommand("select *,'http://' + Table11_02 + ':' + Table11_04 as aURL from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", Cn)
            Cm.Parameters.AddWithValue("@CamName", Convert.ToString(Session("wCamName")))
            oReader = Cm.ExecuteReader
            If oReader.Read Then
                Session("SIP") = oReader("Table11_01").ToString
                Session("SPORT") = oReader("Table11_03").ToString
                Session("SCAMID") = oReader("Table16_03").ToString
                Session("SID") = oReader("Table11_05").ToString
                Session("SPASS") = oReader("Table11_06").ToString
            Else
                Session("SIP") = ""
                Session("SPORT") = ""
                Session("SCAMID") = ""
                Session("SID") = ""
                Session("SPASS") = ""
            End If
            oReader.Close()
            Cn.Close()
            Dim sScript As String = ""
            Dim lDateTime As DateTime
            Dim hDateTime As DateTime

            Try
                ' CDate parses the text with the culture set in InitializeCulture. For example,
                ' 10:15:05 gives a window from 10:14:55 to 10:15:15. At 23:59:55 the end rolls
                ' over to 00:00:05 of the next day, so DayTo, MonthTo and YearTo can differ from
                ' the From fields.
                lDateTime = CDate(Session("wTime")).AddSeconds(-10)
                hDateTime = CDate(Session("wTime")).AddSeconds(10)


                sScript = ""
                ' Format codes: "MM" is the month, "mm" the minutes and "HH" the 24-hour hour,
                ' each zero-padded, so 9 becomes "09". DoorName and DoorIP both receive wDoor.
                sScript = "'PlayCam_ExacqVision.aspx?ServerName=" & QueryValue(Session("SIP")) & "&LoginID=" & QueryValue(Session("SID")) & "&LoginPwd=" & QueryValue(Session("SPASS")) & "&CamID=" & QueryValue(Session("SCAMID")) & "&CamName=" & QueryValue(Session("wCamName")) & "&DoorName=" & QueryValue(Session("wDoor")) & "&DoorIP=" & QueryValue(Session("wDoor")) & "&CardName=" & QueryValue(Session("wName")) & "&CardNo=" & QueryValue(Session("wCardNo")) & "&TrxType=" & QueryValue(Session("wTransaction")) & "&DayFrom=" & Format(lDateTime, "dd") & "&MonthFrom=" & Format(lDateTime, "MM") & "&YearFrom=" & Format(lDateTime, "yyyy") & "&HourFrom=" & Format(lDateTime, "HH") & "&MinFrom=" & Format(lDateTime, "mm") & "&SecFrom=" & Format(lDateTime, "ss") & "&DayTo=" & Format(hDateTime, "dd") & "&MonthTo=" & Format(hDateTime, "MM") & "&YearTo=" & Format(hDateTime, "yyyy") & "&HourTo=" & Format(hDateTime, "HH") & "&MinTo=" & Format(hDateTime, "mm") & "&SecTo=" & Format(hDateTime, "ss") & "' " & ""
                sScript = "<script>window.open(" & sScript & ",'_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')</script>"
                Me.Page.RegisterClientScriptBlock("SetPB", sScript)
            Catch ex As Exception
                ' If the stored time cannot be parsed, no window opens and only this message
                ' shows; the session keys set above stay as written.
                lblError.Text = "Invalid transaction time ."
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Same session filling as GoPlayBack, then calls the client ViewHtml routine with the absolute
    ''' CamPlayBackN.aspx URL plus the Lang parameter.
    ''' </summary>
    Public Sub GoPlayBackN()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If Not sUnitNo = "" Then

            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString

            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                If sTrCode = "CI" Then
                    Session("wCamName") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("wCamName") = oReader("EntryCam").ToString()
                Else
                    Session("wCamName") = oReader("EntryCam").ToString()
                End If

            End If


            oReader.Close()

            Cn.Close()

            Dim url As String = "http://"
            Dim port As String = Request.ServerVariables("SERVER_PORT")
            port = ":" & port
            ' The language is appended after "?Lang=" exactly as stored in the session, without
            ' URL encoding.
            Dim serverURL As String = url + Request.ServerVariables("SERVER_NAME") + port + Request.ApplicationPath + "/CamPlayBackN.aspx?Lang=" & Session("DL")
            Me.Page.RegisterClientScriptBlock("AAA", "<Script Language=" + Chr(34) + "VBSCRIPT" + Chr(34) + ">Call ViewHtml( " & Chr(34) & serverURL & Chr(34) & ", False )</Script>")

        End If
    End Sub
    ''' <summary>
    ''' Same session filling as GoPlayBack, then writes a script straight into the response that
    ''' opens CamPlayBackD.aspx. Convert.ToString turns a missing language into an empty string.
    ''' </summary>
    Public Sub GoPlayBackD()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        Dim sUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
        Dim sTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString

        If Not sUnitNo = "" Then

            Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString

            Dim Cn As New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            Cn.Open()
            Dim oCommand As New SqlCommand("Select * from Controller where UnitNo=@UnitNo", Cn)
            oCommand.Parameters.AddWithValue("@UnitNo", sUnitNo)
            Dim oReader As SqlDataReader
            oReader = oCommand.ExecuteReader
            If oReader.Read Then
                If sTrCode = "CI" Then
                    Session("wCamName") = oReader("ExitCam").ToString()
                ElseIf sTrCode = "C0" Then
                    Session("wCamName") = oReader("EntryCam").ToString()
                Else
                    Session("wCamName") = oReader("EntryCam").ToString()
                End If

            End If


            oReader.Close()

            Cn.Close()
            Response.Write("<script>")
            Response.Write("window.open('CamPlayBackD.aspx?Lang=" & Convert.ToString(Session("DL")) & "','_blank')")
            Response.Write("</script>")

        End If
    End Sub

    ''' <summary>
    ''' Copies the focused row into the f session keys for FalcoLook.aspx. The camera goes into
    ''' wCamName and is always the EntryCam column, whatever the TrCode.
    ''' </summary>
    Public Sub GoFalcoLook()
        Dim sUnitNo As String
        Dim sqlConn As SqlConnection
        Dim Cm As SqlCommand
        Dim oDr As SqlDataReader

        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
            Exit Sub
        End If

        sUnitNo = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString

        If Not sUnitNo = "" Then

            Session("fCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
            Session("fName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
            Session("fDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
            Session("fTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
            Session("fTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString

            sqlConn = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            sqlConn.Open()
            Cm = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", sqlConn)
            Cm.Parameters.AddWithValue("@UnitNo", sUnitNo)

            oDr = Cm.ExecuteReader
            If oDr.Read Then
                Session("wCamName") = oDr("EntryCam").ToString
            End If
            oDr.Close()

            sqlConn.Close()


            Response.Write("<script>")
            Response.Write("window.open('FalcoLook.aspx','_blank')")
            Response.Write("</script>")
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the CamServer setting. For M, CheckCamServer must succeed before GoLive runs;
    ''' D, G, A, V and E each have their own variant. Any other value, including a missing setting,
    ''' uses GoLiveN.
    ''' </summary>
    Protected Sub btnPopLive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPopLive.Click
        If System.Configuration.ConfigurationManager.AppSettings("CamServer") = "M" Then
            ' When the SDK reports no connection, the browser gets an alert written into the
            ' response, and no live window opens.
            If Not CheckCamServer() Then
                Dim script As String = "<script>"
                script = script + "alert('Lost Connection to Milestone Server  ! ');"
                script = script + "</script>"
                Response.Write(script)
            Else
                GoLive()
            End If
        ElseIf System.Configuration.ConfigurationManager.AppSettings("CamServer") = "D" Then
            GoLiveD()
        ElseIf System.Configuration.ConfigurationManager.AppSettings("CamServer") = "G" Then
            GoLiveG()
        ElseIf System.Configuration.ConfigurationManager.AppSettings("CamServer") = "A" Then
            GoLiveA()
        ElseIf System.Configuration.ConfigurationManager.AppSettings("CamServer") = "V" Then
            GoLiveV()
        ElseIf System.Configuration.ConfigurationManager.AppSettings("CamServer") = "E" Then
            GoLiveE()
        Else
            GoLiveN()
        End If
    End Sub

    ''' <summary>
    ''' Same dispatch as btnPopLive_Click, with the playback variants. ConfigurationManager and
    ''' ConfigurationSettings both read the same appSettings section, so the mixed calls compare the
    ''' same value.
    ''' </summary>
    Protected Sub btnPopPlayBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPopPlayBack.Click
        If System.Configuration.ConfigurationManager.AppSettings("CamServer") = "M" Then
            If Not CheckCamServer() Then
                Dim script As String = "<script>"
                script = script + "alert('Lost Connection to Milestone Server  ! ');"
                script = script + "</script>"
                Response.Write(script)
            Else
                GoPlayBack()
            End If
        ElseIf System.Configuration.ConfigurationManager.AppSettings("CamServer") = "D" Then
            GoPlayBackD()
        ElseIf System.Configuration.ConfigurationSettings.AppSettings("CamServer") = "G" Then
            GoPlayBackG()
        ElseIf System.Configuration.ConfigurationSettings.AppSettings("CamServer") = "A" Then
            GoPlayBackA()
        ElseIf System.Configuration.ConfigurationSettings.AppSettings("CamServer") = "V" Then
            GoPlayBackV()
        ElseIf System.Configuration.ConfigurationSettings.AppSettings("CamServer") = "E" Then
            GoPlayBackE()
        Else
            GoPlayBackN()
        End If
    End Sub

    ''' <summary>
    ''' Only M, after a successful connection check, and N open a watch window. D matches a branch
    ''' with no statement, and any other value does nothing, which agrees with Page_Load disabling
    ''' this button for G, A, V and E.
    ''' </summary>
    Protected Sub btnPopWatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPopWatch.Click
        If System.Configuration.ConfigurationManager.AppSettings("CamServer") = "M" Then
            If Not CheckCamServer() Then
                Dim script As String = "<script>"
                script = script + "alert('Lost Connection to Milestone Server  ! ');"
                script = script + "</script>"
                Response.Write(script)
            Else
                GoWatch()
            End If
        Else
            If System.Configuration.ConfigurationManager.AppSettings("CamServer") = "D" Then
            ElseIf System.Configuration.ConfigurationManager.AppSettings("CamServer") = "N" Then
                GoWatchN()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Stores a query in Session("TGSQL2") that selects the single tblTransaction row with the
    ''' highest ID among the four in/out codes, then opens Group/CardUserInfo.aspx in a small
    ''' fixed-size window.
    ''' </summary>
    Protected Sub btnUserWatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUserWatch.Click
        Session("TGSQL2") = "SELECT TOP 1 ID, TrDate, TrTime,TrDate+' '+TrTime as TrDateTime, CardNo, UnitNo, [Transaction], TrCode, TrController, TrName, IsAlarm, IsAcknowledged, Type, TrCamTag, TransacReason,TrCurrentPtr, TrFilename, TrPlateNo FROM tblTransaction Where (TrCode='CI' Or TrCode='C1' Or TrCode='CO' Or TrCode='C0') ORDER BY ID DESC"
        Response.Write("<script>")
        Response.Write("window.open('Group/CardUserInfo.aspx','_blank','width=300px,height=360px,toolbar=no,menubar=no,location=no,scrollbars =no')")
        Response.Write("</script>")
    End Sub

    ''' <summary>
    ''' Handles btnFalcoLook despite its name, and acts only when CamServer is M, after the
    ''' connection check; for any other server type the click does nothing.
    ''' </summary>
    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFalcoLook.Click
        If System.Configuration.ConfigurationManager.AppSettings("CamServer") = "M" Then
            If Not CheckCamServer() Then
                Dim script As String = "<script>"
                script = script + "alert('Lost Connection to Milestone Server  ! ');"
                script = script + "</script>"
                Response.Write(script)
            Else
                GoFalcoLook()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Encodes a value for use inside a single-quoted JavaScript URL. UrlEncode turns a space into
    ''' "+", and Replace then turns any remaining apostrophe into "%27", so "O'Neil Lee" becomes
    ''' "O%27Neil+Lee". Nothing becomes an empty string.
    ''' </summary>
    Friend Shared Function QueryValue(ByVal value As Object) As String
        Return System.Web.HttpUtility.UrlEncode(Convert.ToString(value)).Replace("'", "%27")
    End Function

    ''' <summary>
    ''' Reads tblGlobalUtility_03 from the first tblGlobalUtility row and returns True only when it
    ''' is exactly "1". "0", an empty value, NULL, no row, or any database error all give False.
    ''' </summary>
    Protected Function GetSettingSound() As Boolean
        Dim myConnection As SqlConnection

        myConnection = New SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim strSQL As String = ""
        Dim s As Boolean = False
        Try
            myConnection.Open()
            strSQL = "Select tblGlobalUtility_03 from tblGlobalUtility"
            Dim cmd As New SqlCommand(strSQL, myConnection)
            Dim dr As SqlDataReader
            dr = cmd.ExecuteReader
            ' Only the first row is read; the comparison is on the text form, so a stored value
            ' like "01" also counts as False.
            If dr.Read() Then
                If dr(0).ToString = "1" Then
                    s = True
                Else
                    s = False
                End If
            End If
            dr.Close()
            Return s
        Catch ex As Exception
            ' Errors are swallowed and reported as False, and the Finally block still closes the
            ' connection.
            Return False
        Finally
            myConnection.Close()
        End Try
    End Function



End Class
