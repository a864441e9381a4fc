' Adds or edits a Table16 row that pairs a camera server with a camera. Page_Load fills the server
' list from Table11, then uses Session("CamAction") to load the existing row (Edit), start blank
' (Add) or leave the page. Session("aID") and Session("aID2") hold the original key pair, and both
' ShowData and the save handler rely on it. When the CamServer setting is "M", the camera list
' comes live from the chosen server through the VideoOS SDK, both on load and on panel callbacks.
' Saving clears the session keys and returns to CameraView.aspx.
Imports DevExpress.Web.ASPxClasses

Partial Public Class CameraEdit
    Inherits System.Web.UI.Page

#Region "MultiLang"

    ''' <summary>
    ''' A missing Session("DL") compares equal to "" in VB, so it also falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim strLanguage As String
        If Session("DL") <> "" Then
            strLanguage = Session("DL").ToString
        Else
            strLanguage = "en-US"
        End If

        UICulture = strLanguage
        Culture = strLanguage

        ' CreateSpecificCulture turns a neutral name such as "en" into a specific culture for
        ' formatting, while the UI culture keeps the name as given.
        System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(strLanguage)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strLanguage)
        MyBase.InitializeCulture()
    End Sub
#End Region

    ''' <summary>
    ''' Only LoadMilestoneCamera assigns this, so it stays Nothing on requests that never load
    ''' cameras.
    ''' </summary>
    Dim _systemInfo As VideoOS.Sdk.SystemInformation.SystemInfo
    Public ReadOnly Property SystemInfo() As VideoOS.Sdk.SystemInformation.SystemInfo
        Get
            Return _systemInfo
        End Get
    End Property


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Loading only on the first request stops postbacks from overwriting the user's choices
        ' with reloaded data.
        If Page.IsPostBack = False Then
            LoadCamServer()
            ' "Add" leaves the fields blank. A missing or unknown action redirects, so the page
            ' cannot be used unless the action is set first.
            Select Case Session("CamAction")
                Case "Edit"
                    ShowData()
                Case "Add"
                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The `&amp; ""` turns a missing session value into an empty string rather than Nothing. If no
    ''' row matches, both combos stay empty and no cameras are loaded.
    ''' </summary>
    Protected Sub ShowData()
        Dim ConnStr As String = System.Configuration.ConfigurationManager.AppSettings("ConnStr")
        Dim objConn As New SqlClient.SqlConnection(ConnStr)
        objConn.Open()
        Dim objCommand As SqlClient.SqlCommand
        objCommand = New SqlClient.SqlCommand("Select * from Table16 WHere Table16_01=@aID AND Table16_02=@aID2", objConn)
        objCommand.Parameters.AddWithValue("@aID", CStr(Session("aID")) & "")
        objCommand.Parameters.AddWithValue("@aID2", CStr(Session("aID2")) & "")

        Dim objMyDR As SqlClient.SqlDataReader
        objMyDR = objCommand.ExecuteReader()
        If objMyDR.Read() Then
            cboCamServer.Text = objMyDR("Table16_01").ToString()
            cboCamera.Text = objMyDR("Table16_02").ToString()
        End If
        objMyDR.Close()
        objConn.Close()

        ' The camera list needs the chosen server's address, so it is loaded only once a server is
        ' known.
        If cboCamServer.Text <> "" Then
            If System.Configuration.ConfigurationManager.AppSettings("CamServer") = "M" Then
                LoadMilestoneCamera()
            End If
        End If
    End Sub

    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        ' Only the server is required; the camera may be empty.
        If cboCamServer.Text = "" Then
            lblMessage.Text = GetLocalResourceObject("String1").ToString()
            SetFocus(cboCamServer)
            Exit Sub
        End If
        Dim strSQL As String
        If Session("CamAction") = "Edit" Then
            strSQL = "UPDATE Table16 set "
            strSQL &= "Table16_01 = @CamServer,"
            strSQL &= "Table16_02 = @Camera"
            strSQL &= " WHere Table16_01=@aID AND Table16_02=@aID2"
        Else
            strSQL = "INSERT INTO Table16(Table16_01,Table16_02)"
            strSQL &= "VALUES (@CamServer,"
            strSQL &= "@Camera)"
        End If
        Dim ConnStr As String = System.Configuration.ConfigurationManager.AppSettings("ConnStr")
        Dim objConn As New SqlClient.SqlConnection(ConnStr)
        Try
            objConn.Open()
            Dim ObjCmd As New SqlClient.SqlCommand(strSQL, objConn)
            ObjCmd.Parameters.AddWithValue("@CamServer", cboCamServer.Text)
            ' This stores the camera combo's text, not the camera Id kept as the item value.
            ObjCmd.Parameters.AddWithValue("@Camera", cboCamera.Text)
            ObjCmd.Parameters.AddWithValue("@aID", CStr(Session("aID")) & "")
            ObjCmd.Parameters.AddWithValue("@aID2", CStr(Session("aID2")) & "")
            ObjCmd.ExecuteNonQuery()
        Finally
            objConn.Close()
        End Try
        ' With the action cleared, reopening the page without choosing Add or Edit sends the user
        ' to Default.aspx.
        Session("CamAction") = ""
        Session("aID") = ""
        Session("aID2") = ""
        Response.Redirect("CameraView.aspx")
    End Sub

    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Response.Redirect("CameraView.aspx")
    End Sub


    ''' <summary>
    ''' Each item uses the Table11 key as both text and value, so the Text that ShowData sets
    ''' matches an item.
    ''' </summary>
    Protected Sub LoadCamServer()
        Dim ConnStr As String = System.Configuration.ConfigurationManager.AppSettings("ConnStr")
        Dim objConn As New SqlClient.SqlConnection(ConnStr)
        Try
            objConn.Open()
            cboCamServer.Items.Clear()
            Dim objCommand As SqlClient.SqlCommand
            objCommand = New SqlClient.SqlCommand("Select * from Table11 Order By Table11_01", objConn)

            Dim objMyDR As SqlClient.SqlDataReader
            objMyDR = objCommand.ExecuteReader()
            Do While objMyDR.Read()
                cboCamServer.Items.Add(objMyDR("Table11_01").ToString(), objMyDR("Table11_01").ToString())
            Loop
            objMyDR.Close()
            objConn.Close()
        Finally
            objConn.Close()
        End Try
    End Sub

    Protected Sub LoadMilestoneCamera()
        cboCamera.Items.Clear()
        Dim objConn As SqlClient.SqlConnection
        Dim objCommand As SqlClient.SqlCommand
        Dim objMyDR As SqlClient.SqlDataReader
        Dim strCamServer As String = ""
        Dim strCamUser As String = ""
        Dim strCamPass As String = ""


        objConn = New SqlClient.SqlConnection(System.Configuration.ConfigurationManager.AppSettings("ConnStr"))
        objConn.Open()
        objCommand = New SqlClient.SqlCommand("Select * from Table11 Where Table11_01=@CamServer", objConn)
        objCommand.Parameters.AddWithValue("@CamServer", cboCamServer.Text)
        objMyDR = objCommand.ExecuteReader
        If objMyDR.Read() Then
            strCamServer = "http://" & objMyDR("Table11_02").ToString() & ":" & objMyDR("Table11_03").ToString()
            strCamUser = objMyDR("Table11_05").ToString()
            strCamPass = objMyDR("Table11_06").ToString()
        End If
        objMyDR.Close()
        objConn.Close()


        Try
            ' Any exception from connecting or listing is swallowed, which leaves the camera list
            ' empty with no message.
            _systemInfo = New VideoOS.Sdk.SystemInformation.SystemInfo(strCamServer, strCamUser, strCamPass, VideoOS.Sdk.SystemInformation.AuthenticationType.Default)
            If SystemInfo.IsConnected Then
                For Each camera As VideoOS.Sdk.SystemInformation.Camera In SystemInfo.Cameras
                    ' Each entry shows the camera's display text and keeps its Id as the value.
                    cboCamera.Items.Add(camera.ToString(), camera.Id)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Protected Sub LoadNuuoCamera()

    End Sub

    ''' <summary>
    ''' Reloads the cameras for whatever server cboCamServer holds at the time of the callback.
    ''' </summary>
    Protected Sub ASPxCallbackPanel1_Callback(source As Object, e As CallbackEventArgsBase) Handles ASPxCallbackPanel1.Callback
        If System.Configuration.ConfigurationManager.AppSettings("CamServer") = "M" Then
            LoadMilestoneCamera()
        End If
    End Sub
End Class
