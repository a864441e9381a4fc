Imports System.Data
Imports System.Data.SqlClient
Imports System.configuration
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports VideoOS.Sdk.SystemInformation

Partial Public Class TransactionViewer
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Runs before controls are built, so the culture chosen here drives resource lookup and date
    ''' or number formatting for the whole request, including the CDate parse in GoPlayBackE. The
    ''' language comes from Session("DL"). An absent or empty value compares equal to "" in Visual
    ''' Basic and falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim lang As String
        If CBool(Session("DL") <> "") Then
            lang = Session("DL").ToString()
        Else
            lang = "en-US"
        End If
        UICulture = lang
        Culture = lang
        ' CreateSpecificCulture maps a neutral name such as "es" to a specific culture, which
        ' formatting needs. The UI culture takes the name as given, so "pt-BR" yields pt-BR for
        ' both.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(lang)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(lang)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' On the first request, grid text is localized and the query runs once. On postbacks (paging,
    ''' sorting, button clicks), the grid is rebound from the DataSet cached in the session, so the
    ''' query is not run again. An exception anywhere outside BindGrid is caught by the outer Try,
    ''' and the page renders as it stands.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not Page.IsPostBack Then

                ' Captions are set by position in the grid's column collection, and positions 0
                ' and 7 are left alone. Reordering columns in the page markup changes which column
                ' each caption lands on. Languages other than these two keep the markup captions.
                If Session("DL") = "pt-BR" Then
                    DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} itens)"
                    DataGrid.SettingsText.GroupPanel = "Arraste um cabecalho aqui para agrupar por esta coluna"
                    DataGrid.Columns(1).Caption = "Data & Horario"
                    DataGrid.Columns(2).Caption = "Unidade Nr."
                    DataGrid.Columns(3).Caption = "Porta"
                    DataGrid.Columns(4).Caption = "Cartao Nr"
                    DataGrid.Columns(5).Caption = "Nome"
                    DataGrid.Columns(6).Caption = "Transacao"
                    DataGrid.Columns(8).Caption = "Empresa"

                Else
                    ' Unlike the pt-BR branch, Spanish also replaces the empty-data text and the
                    ' pager's next and previous button labels.
                    If Session("DL") = "es-ES" Then

                        DataGrid.SettingsText.EmptyDataRow = "No hay datos"
                        DataGrid.SettingsPager.Summary.Text = "Pagina {0} of {1} ({2} items)"
                        DataGrid.SettingsPager.NextPageButton.Text = "Prox >"
                        DataGrid.SettingsPager.PrevPageButton.Text = "< Ant"
                        DataGrid.SettingsText.GroupPanel = "Arrastre un título de columna aquí para agrupar por esa columna"
                        DataGrid.Columns(1).Caption = "Fecha & Horario"
                        DataGrid.Columns(2).Caption = "Unidad Nro."
                        DataGrid.Columns(3).Caption = "Puerta"
                        DataGrid.Columns(4).Caption = "Tarjeta Nro."
                        DataGrid.Columns(5).Caption = "Nombre"
                        DataGrid.Columns(6).Caption = "Transacción"
                        DataGrid.Columns(8).Caption = "Empresa"
                    End If
                End If

                ' A failure while querying on first load sends the user to the info page, with the
                ' message passed through Session("Error").
                Try
                    BindGrid()
                Catch ex As Exception
                    Session("Error") = ex.Message.ToString
                    Response.Redirect("~/info.aspx")
                End Try
            Else
                ' Rebinding on every postback makes GetRowValues in the click handlers below read
                ' the same rows the user saw, without a database round trip.
                DataGrid.DataSource = Session("TSHistory")
                DataGrid.DataBind()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs the SQL text stored whole in Session("TSQL") and binds the result. Nothing here adds
    ''' conditions or parameters, so the rows shown are exactly what that text selects. The result
    ''' is cached in Session("TSHistory") for Page_Load's postback branch.
    ''' </summary>
    Public Sub BindGrid()

        Dim SQLStr As String
        SQLStr = Session("TSQL")

        Dim Conn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        Dim adap As New SqlClient.SqlDataAdapter(SQLStr, Conn)
        ' A CommandTimeout of 0 removes the time limit, so a large history query waits as long as
        ' the server takes.
        adap.SelectCommand.CommandTimeout = 0
        Dim ds As New DataSet
        ' Fill opens the closed connection itself and closes it again when done. The later
        ' Conn.Close therefore only matters if the connection was already open.
        adap.Fill(ds, "TSQL")
        Session("TSHistory") = ds
        DataGrid.DataSource = ds
        DataGrid.DataBind()
        Conn.Close()
    End Sub
    ''' <summary>
    ''' Returns to the filter page, where a new query can be chosen for this viewer.
    ''' </summary>
    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton2.Click
        Response.Redirect("TransactionFilter.aspx")
    End Sub

    ''' <summary>
    ''' The exporter writes the grid's data to the response as a PDF download named TransactionLog.
    ''' ASPxButton1 below does the same as an XLS file.
    ''' </summary>
    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton3.Click
        ExpGrid.WritePdfToResponse("TransactionLog")
    End Sub

    Protected Sub ASPxButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton1.Click
        ExpGrid.WriteXlsToResponse("TransactionLog")
    End Sub

    ''' <summary>
    ''' First step of deleting a row: it only shows the confirmation popup. The delete itself
    ''' happens in ASPxButton4_Click. A FocusedRowIndex of -1 means no row has the focus.
    ''' </summary>
    Protected Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String2").ToString
        Else
            Popup.ShowOnPageLoad = True
        End If
    End Sub

    ''' <summary>
    ''' Confirmed delete. The role check runs first. A missing Session("Role") throws in ToString
    ''' and ends at the access page through the Catch. A Redirect inside the Try raises
    ''' ThreadAbortException, which the Catch also handles by redirecting to the same page, so both
    ''' paths end in the same place.
    ''' </summary>
    Protected Sub ASPxButton4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ASPxButton4.Click
        Try
            Dim Util As New Utility
            If Util.CheckAccess(Session("Role").ToString, "Other", "DeleteTransaction") = False Then
                Response.Redirect("~/SystemAccessInfo.aspx")
            End If
        Catch ex As Exception
            Response.Redirect("~/SystemAccessInfo.aspx")
        End Try

        ' Hides the popup for whatever page is rendered next, including the no-row branch.
        Popup.ShowOnPageLoad = False
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = GetLocalResourceObject("String2").ToString
        Else
            Dim Util As New Utility
            ' The audit entry records the row's ID and Transaction text before the DELETE runs.
            ' The entry therefore exists even if the delete then throws.
            Util.AuditTrial(Request.UserHostName.ToString, Session("Username").ToString, "Browse Transaction", "Transaction Record", "Delete Transaction : " & DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString & " | " & DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString)
            Util = Nothing
            Dim strID As String

            strID = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "ID").ToString
            Session("DAction") = ""
            Dim scmd As SqlCommand
            Dim sconn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
            sconn.Open()
            Try
                ' The ID goes in as a parameter, not spliced into the text. Every row in
                ' tblTransaction with that ID is removed.
                scmd = New SqlCommand("Delete From tblTransaction Where ID=@ID", sconn)
                scmd.Parameters.AddWithValue("@ID", strID)
                scmd.ExecuteNonQuery()
            Finally
                sconn.Close()
            End Try
            ' A redirect, not a postback, so Page_Load takes the first-request path. BindGrid
            ' reruns the query and replaces the cached DataSet that still held the deleted row.
            Response.Redirect("TransactionViewer.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Chooses the playback method from AppSettings("CamServer"): "M", "D", "G", "A", "V" and "E"
    ''' each have their own method, and any other value, including a missing key, goes to
    ''' GoPlayBackN. Only "M" checks the camera server connection before opening playback. All
    ''' branches read the same key.
    ''' </summary>
    Protected Sub btnPopPlayBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPopPlayBack.Click
        If System.Configuration.ConfigurationManager.AppSettings("CamServer") = "M" Then ' for milestone
            If CheckCamServer() = False Then
                ' The alert is written straight into the response output ahead of the page markup.
                ' It runs when the browser loads the page.
                Dim strScript As String = "<script>"
                strScript += "alert('Lost Connection to Milestone Server  ! ');"
                strScript += "</script>"
                Response.Write(strScript)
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
    Public Function CheckCamServer() As Boolean
        Dim strServerURL As String = ""
        Dim strServerID As String = ""
        Dim strServerPass As String = ""
        Dim scmd As SqlCommand
        Dim sconn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        sconn.Open()
        Try
        scmd = New SqlCommand("Select * from Table11", sconn)
        Dim srd As SqlDataReader
        srd = scmd.ExecuteReader
        If srd.Read Then
            strServerURL = "http://" & srd.Item("Table11_02").ToString & ":" & srd.Item("Table11_03").ToString
            strServerID = srd.Item("Table11_05").ToString
            strServerPass = srd.Item("Table11_06").ToString
        End If
        srd.Close()
        Finally
        sconn.Close()
        sconn.Dispose()
        End Try
        ' Each call replaces _systemInfo, so the SystemInfo property reflects only the latest
        ' check.
        _systemInfo = New SystemInfo(strServerURL, strServerID, strServerPass, AuthenticationType.Windows)
        If SystemInfo.IsConnected = True Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Holds Nothing until CheckCamServer has run during the current request. The page object, and
    ''' this field with it, is created anew for each request.
    ''' </summary>
    Public ReadOnly Property SystemInfo() As SystemInfo
        Get
            Return _systemInfo
        End Get
    End Property
    Dim _systemInfo As SystemInfo
    ''' <summary>
    ''' Playback for the "M" server. It copies the focused row's card, name, door, transaction and
    ''' time into the session "w" keys, resolves the camera name, and opens CamPlayBack.aspx in a
    ''' new window. With no focused row, or an empty UnitNo, it does nothing and shows no message,
    ''' unlike the other variants.
    ''' </summary>
    Public Sub GoPlayBack()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
        Else
            Dim strUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
            Dim strTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
            If strUnitNo <> "" Then
                Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
                Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
                Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
                Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
                Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString

                Dim sconn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                Dim scmd As SqlCommand
                sconn.Open()
                Try
                ' Finds the controller for the row's UnitNo and picks a camera column by
                ' transaction code. "CI" selects ExitCam; "C0" and every other code select
                ' EntryCam. If no controller matches, Session("wCamName") keeps whatever an
                ' earlier request stored.
                scmd = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", sconn)
                scmd.Parameters.AddWithValue("@UnitNo", strUnitNo)
                Dim srd As SqlDataReader
                srd = scmd.ExecuteReader
                If srd.Read Then
                    If strTrCode = "CI" Then
                        Session("wCamName") = srd.Item("ExitCam").ToString
                    ElseIf strTrCode = "C0" Then
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    Else
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    End If
                End If
                srd.Close()
                Finally
                sconn.Close()
                End Try
                ' Written directly into the output, so the script runs as soon as the browser
                ' parses the start of the response. The "../" path is relative to this page's
                ' folder.
                Response.Write("<script>")
                Response.Write("window.open('../CamPlayBack.aspx','_blank')")
                Response.Write("</script>")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same session setup as GoPlayBack, but playback opens through a client-side VBScript call to
    ''' ViewHtml with an absolute URL. A row with an empty UnitNo gives neither a message nor a
    ''' window.
    ''' </summary>
    Public Sub GoPlayBackN()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
        Else
            Dim strUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
            Dim strTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
            If strUnitNo <> "" Then
                Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
                Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
                Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
                Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
                Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
                Dim sconn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                Dim scmd As SqlCommand
                sconn.Open()
                Try
                scmd = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", sconn)
                scmd.Parameters.AddWithValue("@UnitNo", strUnitNo)
                Dim srd As SqlDataReader
                srd = scmd.ExecuteReader
                If srd.Read Then
                    If strTrCode = "CI" Then
                        Session("wCamName") = srd.Item("ExitCam").ToString
                    ElseIf strTrCode = "C0" Then
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    Else
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    End If
                End If
                srd.Close()
                Finally
                sconn.Close()
                End Try
                Dim strServer As String
                ' The scheme is always http, whatever the current request used.
                strServer = "http://"
                Dim strPorts As String
                strPorts = Request.ServerVariables("SERVER_PORT")
                strPorts = ":" + strPorts
                Me.Page.RegisterClientScriptBlock("AAA", "<Script Language=""VBSCRIPT"">Call ViewHtml( """ & strServer & Request.ServerVariables("SERVER_NAME") & strPorts + Request.ApplicationPath & "/CamPlayBackN.aspx" & """, False )</Script>")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same session setup as GoPlayBack, then opens CamPlayBackA.aspx in a new window. Only the
    ''' language travels in the query string; the row details reach that page through the session
    ''' keys set here.
    ''' </summary>
    Public Sub GoPlayBackA()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
        Else
            Dim strUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
            Dim strTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
            If strUnitNo <> "" Then
                Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
                Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
                Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
                Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
                Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
                Dim sconn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                Dim scmd As SqlCommand
                sconn.Open()
                Try
                scmd = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", sconn)
                scmd.Parameters.AddWithValue("@UnitNo", strUnitNo)
                Dim srd As SqlDataReader
                srd = scmd.ExecuteReader
                If srd.Read Then
                    If strTrCode = "CI" Then
                        Session("wCamName") = srd.Item("ExitCam").ToString
                    ElseIf strTrCode = "C0" Then
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    Else
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    End If
                End If
                srd.Close()
                Finally
                sconn.Close()
                End Try
                Dim strPB As String

                strPB = "<script>window.open('../CamPlayBackA.aspx?Lang=" & Session("DL") & "','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')" & "</script>"
                ' G, E and V register their scripts under the same key "SetPB". Only one playback
                ' method runs per click, so the keys never compete within a request.
                Me.Page.RegisterClientScriptBlock("SetPB", strPB)

            End If
        End If

    End Sub
    ''' <summary>
    ''' Identical flow to GoPlayBackA, but it opens CamPlayBackG.aspx.
    ''' </summary>
    Public Sub GoPlayBackG()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
        Else
            Dim strUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
            Dim strTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
            If strUnitNo <> "" Then
                Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
                Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
                Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
                Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
                Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
                Dim sconn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                Dim scmd As SqlCommand
                sconn.Open()
                Try
                scmd = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", sconn)
                scmd.Parameters.AddWithValue("@UnitNo", strUnitNo)
                Dim srd As SqlDataReader
                srd = scmd.ExecuteReader
                If srd.Read Then
                    If strTrCode = "CI" Then
                        Session("wCamName") = srd.Item("ExitCam").ToString
                    ElseIf strTrCode = "C0" Then
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    Else
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    End If
                End If
                srd.Close()
                Finally
                sconn.Close()
                End Try
                Dim strPB As String

                strPB = "<script>window.open('../CamPlayBackG.aspx?Lang=" & Session("DL") & "','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')" & "</script>"
                Me.Page.RegisterClientScriptBlock("SetPB", strPB)

            End If
        End If

    End Sub
    ''' <summary>
    ''' The "E" variant. After resolving the camera name, a second query maps that name to a server
    ''' row via Table16. It then opens a player page whose query string carries the server fields,
    ''' the row details and a time window around the transaction. Unlike the other variants, it
    ''' passes everything in the URL.
    ''' </summary>
    Public Sub GoPlayBackE()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
        Else
            Dim scmd, command As SqlCommand
            Dim sconn As SqlClient.SqlConnection
            Dim srd As SqlDataReader
            Dim strUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
            Dim strTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
            If strUnitNo <> "" Then
                Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
                Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
                Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
                Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
                Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
                sconn = New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                sconn.Open()
                Try
                scmd = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", sconn)
                scmd.Parameters.AddWithValue("@UnitNo", strUnitNo)
                srd = scmd.ExecuteReader
                If srd.Read Then
                    If strTrCode = "CI" Then
                        Session("wCamName") = srd.Item("ExitCam").ToString
                    ElseIf strTrCode = "C0" Then
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    Else
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    End If
                End If
                srd.Close()
                ' Reuses the same connection. The first reader was closed just above, because a
                ' connection without multiple active result sets allows only one open reader at a
                ' time.
                command = New SqlCommand("select *,'http://' + Table11_02 + ':' + Table11_04 as aURL from Table11 Inner Join Table16 ON Table11.Table11_01 = Table16.Table16_01 Where Table16.Table16_02=@CamName", sconn)
                command.Parameters.AddWithValue("@CamName", Convert.ToString(Session("wCamName")))
                srd = command.ExecuteReader
                If srd.Read Then
                    Session("SIP") = srd.Item("Table11_01").ToString
                    Session("SPORT") = srd.Item("Table11_03").ToString
                    Session("SCAMID") = srd.Item("Table16_03").ToString
                    Session("SID") = srd.Item("Table11_05").ToString
                    Session("SPASS") = srd.Item("Table11_06").ToString


                Else
                    ' No camera match blanks every server key, so values from an earlier playback
                    ' are never reused for a different camera.
                    Session("SIP") = ""
                    Session("SPORT") = ""
                    Session("SCAMID") = ""
                    Session("SID") = ""
                    Session("SPASS") = ""
                End If
                srd.Close()
                Finally
                sconn.Close()
                End Try

                Try
                    ' wTime is the grid's text, parsed by CDate under the culture set in
                    ' InitializeCulture. A value that will not parse throws and ends in lblError.
                    ' The window spans 10 seconds each side: 23:59:55 gives 23:59:45 to 00:00:05
                    ' on the next day. Each date part comes from its own DateTime, so the rollover
                    ' into the next day, month or year is carried correctly.
                    Dim fromdt As DateTime = CDate(Session("wTime")).AddSeconds(-10)
                    Dim todt As DateTime = CDate(Session("wTime")).AddSeconds(10)

                    Dim pbstr As String = ""
                    ' Every text field passes through UrlParam, and each date part is zero-padded
                    ' to fixed width. The whole URL is wrapped in single quotes so it becomes a
                    ' JavaScript string literal inside window.open.
                    pbstr = "'../PlayCam_ExacqVision.aspx?ServerName=" & UrlParam(Session("SIP")) & "&LoginID=" & UrlParam(Session("SID")) & "&LoginPwd=" & UrlParam(Session("SPASS")) & "&CamID=" & UrlParam(Session("SCAMID")) & "&CamName=" & UrlParam(Session("wCamName")) & "&DoorName=" & UrlParam(Session("wDoor")) & "&DoorIP=" & UrlParam(Session("wDoor")) & "&CardName=" & UrlParam(Session("wName")) & "&CardNo=" & UrlParam(Session("wCardNo")) & "&TrxType=" & UrlParam(Session("wTransaction")) & "&DayFrom=" & Format(fromdt, "dd") & "&MonthFrom=" & Format(fromdt, "MM") & "&YearFrom=" & Format(fromdt, "yyyy") & "&HourFrom=" & Format(fromdt, "HH") & "&MinFrom=" & Format(fromdt, "mm") & "&SecFrom=" & Format(fromdt, "ss") & "&DayTo=" & Format(todt, "dd") & "&MonthTo=" & Format(todt, "MM") & "&YearTo=" & Format(todt, "yyyy") & "&HourTo=" & Format(todt, "HH") & "&MinTo=" & Format(todt, "mm") & "&SecTo=" & Format(todt, "ss") & "' " & ""

                    Dim strPB As String

                    strPB = "<script>window.open(" & pbstr & ",'_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')" & "</script>"
                    Me.Page.RegisterClientScriptBlock("SetPB", strPB)

                Catch ex As Exception
                    lblError.Text = ex.Message
                End Try

            End If
        End If

    End Sub
    ''' <summary>
    ''' Convert.ToString turns Nothing into an empty string, so missing session keys produce empty
    ''' parameters. Any apostrophe that remains after encoding is replaced with %27 so it cannot
    ''' close the single-quoted script literal. For example, "Ann Lee" becomes "Ann+Lee".
    ''' </summary>
    Private Shared Function UrlParam(ByVal value As Object) As String
        Return HttpUtility.UrlEncode(Convert.ToString(value)).Replace("'", "%27")
    End Function
    ''' <summary>
    ''' Identical flow to GoPlayBackA, but it opens CamPlayBackV.aspx.
    ''' </summary>
    Public Sub GoPlayBackV()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
        Else
            Dim strUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
            Dim strTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
            If strUnitNo <> "" Then
                Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
                Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
                Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
                Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
                Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString

                Dim sconn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                Dim scmd As SqlCommand
                sconn.Open()
                Try
                scmd = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", sconn)
                scmd.Parameters.AddWithValue("@UnitNo", strUnitNo)
                Dim srd As SqlDataReader
                srd = scmd.ExecuteReader
                If srd.Read Then
                    If strTrCode = "CI" Then
                        Session("wCamName") = srd.Item("ExitCam").ToString
                    ElseIf strTrCode = "C0" Then
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    Else
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    End If
                End If
                srd.Close()
                Finally
                sconn.Close()
                End Try
                Dim strPB As String

                strPB = "<script>window.open('../CamPlayBackV.aspx?Lang=" & Session("DL") & "','_blank','resizable =yes,status=yes,toolbar=no,menubar=no,location=no')" & "</script>"
                Me.Page.RegisterClientScriptBlock("SetPB", strPB)

            End If
        End If

    End Sub
    ''' <summary>
    ''' Like GoPlayBack, it writes the script straight into the output and passes no language.
    ''' Unlike GoPlayBack, it reports a missing row in lblError.
    ''' </summary>
    Public Sub GoPlayBackD()
        If Val(DataGrid.FocusedRowIndex) = -1 Then
            lblError.Text = "No record selected ."
        Else
            Dim strUnitNo As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "UnitNo").ToString
            Dim strTrCode As String = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrCode").ToString
            If strUnitNo <> "" Then
                Session("wCardNo") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "CardNo").ToString
                Session("wName") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrName").ToString
                Session("wDoor") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrController").ToString
                Session("wTransaction") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "Transaction").ToString
                Session("wTime") = DataGrid.GetRowValues(DataGrid.FocusedRowIndex, "TrDateTime").ToString
                Dim sconn As New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
                Dim scmd As SqlCommand
                sconn.Open()
                Try
                scmd = New SqlCommand("Select * from Controller where UnitNo=@UnitNo", sconn)
                scmd.Parameters.AddWithValue("@UnitNo", strUnitNo)
                Dim srd As SqlDataReader
                srd = scmd.ExecuteReader
                If srd.Read Then
                    If strTrCode = "CI" Then
                        Session("wCamName") = srd.Item("ExitCam").ToString
                    ElseIf strTrCode = "C0" Then
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    Else
                        Session("wCamName") = srd.Item("EntryCam").ToString
                    End If
                End If
                srd.Close()
                Finally
                sconn.Close()
                End Try
                Response.Write("<script>")
                ' The target page gets no query string. It must read the session keys set above,
                ' so those keys must be written before this script runs in the browser.
                Response.Write("window.open('../CamPlayBackD.aspx','_blank')")
                Response.Write("</script>")
            End If
        End If
    End Sub


End Class
