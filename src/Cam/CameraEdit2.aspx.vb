Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.Page
Imports System.Web.UI.WebControls
Imports System.Configuration
Imports DevExpress.Web
Imports DevExpress.Web.ASPxGridView
Imports DevExpress.Web.Data
Imports VideoOS.Sdk
Imports VideoOS.Sdk.SystemInformation

Partial Public Class CameraEdit2
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Session "DL" chooses the page's culture. A missing or empty value falls back to en-US,
    ''' because VB treats a Nothing session object as equal to "". The same code is applied to the
    ''' page and to the current thread, so both formatting and resource lookup follow it.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim mDL As String
        If Session("DL") <> "" Then
            mDL = Session("DL").ToString
        Else
            mDL = "en-US"
        End If
        Me.UICulture = mDL
        Me.Culture = mDL
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(mDL)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(mDL)
        MyBase.InitializeCulture()
    End Sub


    ''' <summary>
    ''' Filled only by LoadMilestoneCamera. It holds the connection made for the most recent
    ''' camera-list load.
    ''' </summary>
    Private _systemInfo As SystemInfo

    Public ReadOnly Property SystemInfo() As SystemInfo
        Get
            Return _systemInfo
        End Get
    End Property

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Labels, the server list and the record load are set only on the first request, so later
        ' postbacks keep what the user selected.
        If Not Page.IsPostBack Then
            ' For pt-BR, these texts are set in code and replace the values from the page markup.
            If Session("DL") = "pt-BR" Then
                Label2.Text = "Detalhe de Camera"
                ASPxRoundPanel1.HeaderText = "Detalhe"
                Label3.Text = "Servidor : "
                btnTest.Text = "Lista de Camera"
                BtnEdit.Text = "Salvar"
                btnCancel.Text = "Cancelar"
            End If
            ' The server list must be filled before ShowData sets cboCamServer.Text, so that the
            ' loaded server matches a listed item.
            LoadCamServer()
            ' Session "CamAction" decides the mode. "Edit" loads the existing row, "Add" leaves
            ' the fields empty, and any other value, including an empty one after a save, sends
            ' the user to the home page.
            Select Case Session("CamAction")
                Case "Edit"
                    ShowData()
                Case "Add"
                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select
        End If
    End Sub

    Protected Sub ShowData()
        Dim mySqlConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
        mySqlConnection.Open()
        ' The row is found by the old server and camera names kept in Session "aID" and "aID2".
        ' The same pair is later used as the WHERE key for the UPDATE.
        Dim mySqlCommand As New SqlCommand("Select * from Table16 WHere Table16_01=@aID AND Table16_02=@aID2", mySqlConnection)
        mySqlCommand.Parameters.AddWithValue("@aID", Convert.ToString(Session("aID")))
        mySqlCommand.Parameters.AddWithValue("@aID2", Convert.ToString(Session("aID2")))
        Dim myDataReader As SqlDataReader
        myDataReader = mySqlCommand.ExecuteReader()
        If myDataReader.Read() Then

            cboCamServer.Text = myDataReader.Item("Table16_01").ToString
            cboCamera.Text = myDataReader.Item("Table16_02").ToString
        End If
        myDataReader.Close()
        Finally
        mySqlConnection.Close()
        End Try
        ' The camera list depends on the server, so it is loaded only when a server was found.
        ' AppSettings "CamServer" = "M" loads it on the server side, and any other value hands
        ' loading to client script.
        If cboCamServer.Text <> "" Then
            If ConfigurationManager.AppSettings("CamServer") = "M" Then
                LoadMilestoneCamera()
            Else
                LoadNuuoCamera()
            End If
        End If
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEdit.Click
        ' A server is required. Without one the save stops, shows the localized "String1" message
        ' and puts focus back on the server box.
        If cboCamServer.Text = "" Then
            lblMessage.Text = Me.GetLocalResourceObject("String1").ToString
            Me.Page.SetFocus(cboCamServer)
            Return
        End If
        Dim mySqlCommand As SqlCommand
        Dim sSQL As String
        ' Edit mode rewrites the row found by the old key pair, and any other mode inserts a new
        ' row. The @aID and @aID2 parameters are added in both cases but only the UPDATE text
        ' refers to them.
        If Session("CamAction") = "Edit" Then
            sSQL = "UPDATE Table16 set "
            sSQL &= "Table16_01 = @Server,"
            sSQL &= "Table16_02 = @Camera,"
            sSQL &= "Table16_03 = @CameraId"
            sSQL &= " WHere Table16_01=@aID AND Table16_02=@aID2"
        Else
            sSQL = "INSERT INTO Table16(Table16_01,Table16_02,Table16_03)"
            sSQL &= "VALUES (@Server,"
            sSQL &= "@Camera,"
            sSQL &= "@CameraId)"
        End If
        Dim mySqlConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
        mySqlConnection.Open()

        mySqlCommand = New SqlCommand(sSQL, mySqlConnection)
        mySqlCommand.Parameters.AddWithValue("@Server", cboCamServer.Text)
        mySqlCommand.Parameters.AddWithValue("@Camera", If(cboCamera.Text, ""))
        ' The camera id comes from the selected item's value (cam.Id in Milestone mode), while the
        ' camera column stores its display text.
        mySqlCommand.Parameters.AddWithValue("@CameraId", Convert.ToString(cboCamera.Value))
        mySqlCommand.Parameters.AddWithValue("@aID", Convert.ToString(Session("aID")))
        mySqlCommand.Parameters.AddWithValue("@aID2", Convert.ToString(Session("aID2")))
        mySqlCommand.ExecuteNonQuery()
        Finally
        mySqlConnection.Close()
        End Try

        ' Clearing the mode and keys means a reload of this page after saving falls into the
        ' redirect branch of Page_Load.
        Session("CamAction") = ""
        Session("aID") = ""
        Session("aID2") = ""
        Dim csname1 As [String] = "clientScript"

        Dim cstext1 As String = "<script language=javascript>window.close();</script>"

        ' The key "clientScript" stops the close-window script from being registered twice in one
        ' request.
        If Not Page.IsStartupScriptRegistered(csname1) Then
            Page.RegisterStartupScript(csname1, cstext1)
        End If

    End Sub

    ''' <summary>
    ''' Returns True when at least one Table16 row already pairs this server with this camera. A
    ''' Nothing argument is matched as an empty string.
    ''' </summary>
    Public Function CheckCam(ByVal aServer As String, ByVal aCam As String) As Boolean
        Dim mySqlConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            mySqlConnection.Open()
            Dim sCheck As Boolean = False
            Dim mySqlCommand As New SqlCommand("Select * from Table16 Where Table16_01=@Server AND Table16_02=@Camera", mySqlConnection)
            mySqlCommand.Parameters.AddWithValue("@Server", If(aServer, ""))
            mySqlCommand.Parameters.AddWithValue("@Camera", If(aCam, ""))
            Dim myDataReader As SqlDataReader
            myDataReader = mySqlCommand.ExecuteReader()
            If myDataReader.Read() Then
                sCheck = True
            End If
            myDataReader.Close()
            Return sCheck
        Finally
            mySqlConnection.Close()
        End Try
    End Function

    Protected Sub LoadCamServer()
        Dim mySqlConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
            mySqlConnection.Open()

            ' The list is cleared first so that rebuilding it never duplicates entries.
            cboCamServer.Items.Clear()

            Dim mySqlCommand As New SqlCommand("Select * from Table11 Order By Table11_01", mySqlConnection)
            Dim myDataReader As SqlDataReader
            myDataReader = mySqlCommand.ExecuteReader()
            While myDataReader.Read
                ' Each server's name is used both as the item's text and as its value.
                cboCamServer.Items.Add(myDataReader.Item("Table11_01").ToString, myDataReader.Item("Table11_01").ToString)

            End While
            myDataReader.Close()
        Catch ex As Exception
            ' A database failure is reported in the message label rather than thrown, so the page
            ' still renders with an empty server list.
            lblMessage.Text = "Unable to load the server list."
        Finally
            mySqlConnection.Close()
        End Try

    End Sub

    Protected Sub LoadMilestoneCamera()
        cboCamera.Items.Clear()
        Dim CamServer As String = ""
        Dim User As String = ""
        Dim Password As String = ""
        Dim mySqlConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        Try
        mySqlConnection.Open()
        Dim mySqlCommand As New SqlCommand("Select * from Table11 Where Table11_01=@Server", mySqlConnection)
        mySqlCommand.Parameters.AddWithValue("@Server", If(cboCamServer.Text, ""))
        Dim myDataReader As SqlDataReader
        myDataReader = mySqlCommand.ExecuteReader()
        ' When no row matches, CamServer, User and Password stay "". The connection attempt below
        ' then fails or is not connected, and the message label reports this.
        If myDataReader.Read() Then
            CamServer = "http://" & myDataReader.Item("Table11_02").ToString & ":" & myDataReader.Item("Table11_03").ToString
            User = myDataReader.Item("Table11_05").ToString
            Password = myDataReader.Item("Table11_06").ToString
        End If
        myDataReader.Close()
        Finally
        mySqlConnection.Close()
        End Try
        Try
            _systemInfo = New SystemInfo(CamServer, User, Password, AuthenticationType.Basic)
            If SystemInfo.IsConnected Then
                For Each cam As Camera In SystemInfo.Cameras
                    ' Each item shows the camera's text and carries cam.Id as its value.
                    ' BtnEdit_Click saves that value as Table16_03.
                    cboCamera.Items.Add(cam.ToString, cam.Id)
                Next
            Else
                lblMessage.Text = "Unable to connect to the camera server."
            End If

        Catch ex As Exception
            lblMessage.Text = "Unable to load the camera list."
        End Try
    End Sub

    ''' <summary>
    ''' Reads the same Table11 fields as the Milestone path but fetches no cameras on the server. It
    ''' writes them into a startup script as global variables and then calls the client-side Load
    ''' function.
    ''' </summary>
    Protected Sub LoadNuuoCamera()
        Dim mySqlConnection As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        mySqlConnection.Open()
        Dim mySqlCommand As New SqlCommand("Select * from Table11 Where Table11_01=@Server", mySqlConnection)
        mySqlCommand.Parameters.AddWithValue("@Server", If(cboCamServer.Text, ""))
        Dim myDataReader As SqlDataReader
        myDataReader = mySqlCommand.ExecuteReader()
        Dim sID, sPassword, sPort, Url As String
        If myDataReader.Read() Then
            Url = myDataReader.Item("Table11_02").ToString
            sPort = myDataReader.Item("Table11_03").ToString
            sID = myDataReader.Item("Table11_05").ToString
            sPassword = myDataReader.Item("Table11_06").ToString
        End If
        myDataReader.Close()
        mySqlConnection.Close()
        Dim sScript As String = "<script language='javascript'>"
        ' Every value passes through JsString so it cannot end the quoted literal or the script
        ' block.
        sScript &= "Url='" & JsString(Url) & "';"
        sScript &= "sPort='" & JsString(sPort) & "';"
        sScript &= "sID='" & JsString(sID) & "';"
        sScript &= "sPassword='" & JsString(sPassword) & "';"
        sScript &= "Load();"
        sScript &= "</script>"

        ' The fixed key "SetVar" means only one such script is registered per request.
        Page.RegisterStartupScript("SetVar", sScript)

    End Sub

    Private Shared Function JsString(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder(value.Length)
        For Each c As Char In value
            Dim code As Integer = AscW(c)
            If c = "\"c OrElse c = "'"c OrElse c = """"c OrElse c = "<"c OrElse c = ">"c OrElse c = "&"c _
                OrElse code < 32 OrElse code = &H2028 OrElse code = &H2029 Then
                sb.AppendFormat("\u{0:x4}", code)
            Else
                sb.Append(c)
            End If
        Next
        Return sb.ToString()
    End Function

    Protected Sub ASPxCallbackPanel1_Callback(ByVal source As Object, ByVal e As DevExpress.Web.ASPxClasses.CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        ' Only Milestone mode reloads the list during a panel callback, because the other mode
        ' builds its list in client script.
        If ConfigurationManager.AppSettings("CamServer") = "M" Then
            LoadMilestoneCamera()
        End If
    End Sub

    Protected Sub cboCamServer_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCamServer.SelectedIndexChanged
        If ConfigurationManager.AppSettings("CamServer") = "M" Then
            LoadMilestoneCamera()
        Else
            ' In the non-Milestone mode the old camera items are cleared on the server before the
            ' client script supplies the new server's details.
            cboCamera.Items.Clear()
            LoadNuuoCamera()
        End If
    End Sub
End Class
