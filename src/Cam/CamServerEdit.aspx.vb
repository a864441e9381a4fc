Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Globalization
Imports System.Threading
Imports VideoOS.Sdk.SystemInformation

Partial Class CamServerEdit
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before Load, so every GetLocalResourceObject call later in the request uses this
    ''' culture. A missing or empty Session("DL") falls back to en-US.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim LanguageSel = ""
        If Session("DL") <> "" Then
            LanguageSel = Session("DL").ToString
        Else
            LanguageSel = "en-US"
        End If
        UICulture = LanguageSel
        Culture = LanguageSel
        ' CreateSpecificCulture turns a neutral name such as "en" into a specific culture, which
        ' formatting needs; the UI culture can take the neutral name as given.
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(LanguageSel)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(LanguageSel)
        MyBase.InitializeCulture()
    End Sub
    ' Instance
    Private _systemInfo As SystemInfo

    ''' <summary>
    ''' Holds the connection object built by the last btnTest_Click in this request, and is Nothing
    ''' until that handler reaches its connect step.
    ''' </summary>
    Public ReadOnly Property SystemInfo() As SystemInfo
        Get
            Return _systemInfo
        End Get
    End Property


    ''' <summary>
    ''' Setup runs only on the first request, because postbacks keep control state. The
    ''' AppSettings("CamServer") letter picks which controls show, and Session("CamAction") picks
    ''' whether to load a row, fill default ports, or leave the page.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Page.IsPostBack Then

            txtCamServerName2.Visible = False
            lblCamServer2.Visible = False
            ASPxButton1.Visible = False

            ' Mode "M" is the only branch that shows btnTest, and ASPxButton1 stays hidden in
            ' every branch.
            If ConfigurationManager.AppSettings("CamServer") = "M" Then
                Me.txtCamServerPlaybackPort.Visible = False
                Me.Label7.Visible = False
                btnTest.Visible = True
                ASPxButton1.Visible = False
            ElseIf ConfigurationManager.AppSettings("CamServer") = "V" Then
                Me.txtCamServerPlaybackPort.Visible = False
                Me.Label7.Visible = False
                btnTest.Visible = False
                ASPxButton1.Visible = False
            ElseIf ConfigurationManager.AppSettings("CamServer") = "E" Then
                Me.txtCamServerPlaybackPort.Visible = False
                Me.Label7.Visible = False
                btnTest.Visible = False
                txtCamServerName2.Visible = True
                lblCamServer2.Visible = True
                txtCamServerName.Visible = False
                Me.Label3.Visible = False

            ElseIf ConfigurationManager.AppSettings("CamServer") = "A" Then

                Me.txtCamServerPlaybackPort.Visible = False
                Me.Label7.Visible = False
                btnTest.Visible = False
                ASPxButton1.Visible = False
            Else
                btnTest.Visible = False
                ASPxButton1.Visible = False
            End If

            ' Any other value, including the empty string set after a save, sends the user back to
            ' Default.aspx.
            Select Case Session("CamAction")
                Case "Edit"
                    ShowData()

                Case "Add"
                    ' Default ports depend on the mode. Mode "M" and unknown letters get none, so
                    ' both port boxes start empty.
                    If ConfigurationManager.AppSettings("CamServer") = "N" Then
                        txtCamServerPort.Text = "5150"
                        txtCamServerPlaybackPort.Text = "5160"
                    ElseIf ConfigurationManager.AppSettings("CamServer") = "D" Then
                        txtCamServerPort.Text = "8600"
                        txtCamServerPlaybackPort.Text = "8600"
                    ElseIf ConfigurationManager.AppSettings("CamServer") = "G" Then
                        txtCamServerPort.Text = "4550"
                        txtCamServerPlaybackPort.Text = "5552"
                    ElseIf ConfigurationManager.AppSettings("CamServer") = "V" Then
                        txtCamServerPort.Text = "5005"
                        txtCamServerPlaybackPort.Text = "5005"
                    ElseIf ConfigurationManager.AppSettings("CamServer") = "E" Then
                        txtCamServerPort.Text = "81"
                        txtCamServerPlaybackPort.Text = "81"
                    ElseIf ConfigurationManager.AppSettings("CamServer") = "A" Then
                        txtCamServerPort.Text = "38880"
                        txtCamServerPlaybackPort.Text = "38880"
                    End If

                Case Else
                    Response.Redirect("~/Default.aspx")
            End Select

        End If


    End Sub

    ''' <summary>
    ''' Loads the row whose Table11_01 equals Session("aID"), so the name column acts as the key. If
    ''' no row matches, the boxes keep their earlier values.
    ''' </summary>
    Protected Sub ShowData()

        Dim objcmd As SqlCommand
        Dim objconn As SqlConnection
        objconn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
        objconn.Open()
        objcmd = New SqlCommand("Select * from Table11 WHere Table11_01=@aID", objconn)
        ' Appending "" turns a missing session value into an empty string, so the parameter is
        ' never null.
        objcmd.Parameters.AddWithValue("@aID", Session("aID") & "")
        Dim objread As SqlDataReader
        objread = objcmd.ExecuteReader()
        If objread.Read Then
            txtCamServerName.Text = objread("Table11_01").ToString
            If ConfigurationManager.AppSettings("CamServer") = "E" Then
                txtCamServerName2.Text = objread("Table11_01").ToString
            End If

            txtCamServerIP.Text = objread("Table11_02").ToString
            txtCamServerPort.Text = objread("Table11_03").ToString
            txtCamServerPlaybackPort.Text = objread("Table11_04").ToString
            txtLoginID.Text = objread("Table11_05").ToString
            ' The stored password is never sent to the browser. A blank box on save means "keep
            ' the stored one", which the UPDATE's CASE expression handles.
            txtPassword.Text = String.Empty
        End If

        objread.Close()
        objconn.Close()

    End Sub

    ''' <summary>
    ''' Checks run in order, and the first empty field sets a localized message and moves focus.
    ''' Only when all checks pass is the UPDATE or INSERT built, run, and followed by a redirect.
    ''' </summary>
    Protected Sub BtnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnEdit.Click

        If ConfigurationManager.AppSettings("CamServer") = "E" Then
        Else
            If txtCamServerName.Text = "" Then
                lblMessage.Text = Me.GetLocalResourceObject("String1").ToString
                SetFocus(txtCamServerName)
                ' Jumps straight to the end, so the remaining checks and the save are skipped.
                GoTo GoNext
            End If
        End If


        If txtCamServerIP.Text = "" Then
            lblMessage.Text = Me.GetLocalResourceObject("String2").ToString
            SetFocus(txtCamServerIP)
        ElseIf txtCamServerPort.Text = "" Then
            lblMessage.Text = Me.GetLocalResourceObject("String3").ToString
            SetFocus(txtCamServerPort)
        ElseIf ConfigurationManager.AppSettings("CamServer") = "N" AndAlso txtCamServerPlaybackPort.Text = "" Then
            lblMessage.Text = Me.GetLocalResourceObject("String4").ToString
            SetFocus(txtCamServerPlaybackPort)
        ElseIf txtLoginID.Text = "" Then
            lblMessage.Text = Me.GetLocalResourceObject("String5").ToString
            SetFocus(txtLoginID)
        ElseIf txtPassword.Text = "" And Session("CamAction") <> "Edit" Then
            lblMessage.Text = Me.GetLocalResourceObject("String6").ToString
            SetFocus(txtPassword)
        Else

            Dim objcmd As SqlCommand
            Dim objconn As SqlConnection
            Dim strSQL As String

            If Session("CamAction") = "Edit" Then



                strSQL = "UPDATE Table11 set "
                strSQL = strSQL & "Table11_01 = @Name,"
                strSQL = strSQL & "Table11_02 = @IP,"
                strSQL = strSQL & "Table11_03 = @Port,"
                ' Mode "A" hides the playback field, so the main port is written into both port
                ' columns.
                If ConfigurationManager.AppSettings("CamServer") = "A" Then
                    strSQL = strSQL & "Table11_04 = @Port,"
                Else
                    strSQL = strSQL & "Table11_04 = @PlaybackPort,"
                End If
                strSQL = strSQL & "Table11_05 = @LoginID,"
                ' With a blank box, @Password is '', so the column keeps its value. For example,
                ' editing only the IP leaves Table11_06 unchanged.
                strSQL = strSQL & "Table11_06 = CASE WHEN @Password = '' THEN Table11_06 ELSE @Password END"
                ' Matching on @aID, the name loaded for editing, while setting Table11_01 to @Name
                ' lets a rename work in one statement.
                strSQL = strSQL & " Where Table11_01=@aID"


                'Audit Trail
                Dim AuditTrail As New Utility
                ' The audit entry is written before the statement runs, so it is recorded even if
                ' the update later fails.
                AuditTrail.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString, "Camera Server", "Camera Server Management", "Update Cam Server : " & txtCamServerName.Text)
                AuditTrail = Nothing

            Else

                ' On insert, whatever is in the password box is stored as given, and it cannot be
                ' blank because of the earlier check.
                strSQL = "INSERT INTO Table11(Table11_01,Table11_02,Table11_03,Table11_04,Table11_05,Table11_06)"
                strSQL = strSQL & "VALUES (@Name,"
                strSQL = strSQL & "@IP,"
                strSQL = strSQL & "@Port,"
                strSQL = strSQL & "@PlaybackPort,"
                strSQL = strSQL & "@LoginID,"
                strSQL = strSQL & "@Password)"


                'Audit Trail
                Dim AuditTrail As New Utility
                AuditTrail.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString, "Camera Server", "Camera Server Management", "Add New Cam Server : " & txtCamServerName.Text)
                AuditTrail = Nothing

            End If

            objconn = New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
            objconn.Open()
            objcmd = New SqlCommand(strSQL, objconn)
            ' In mode "E" the name comes from txtCamServerName2, since the first box is hidden
            ' there.
            If ConfigurationManager.AppSettings("CamServer") = "E" Then
                objcmd.Parameters.AddWithValue("@Name", txtCamServerName2.Text & "")
            Else
                objcmd.Parameters.AddWithValue("@Name", txtCamServerName.Text)
            End If
            objcmd.Parameters.AddWithValue("@IP", txtCamServerIP.Text)
            objcmd.Parameters.AddWithValue("@Port", txtCamServerPort.Text)
            objcmd.Parameters.AddWithValue("@PlaybackPort", txtCamServerPlaybackPort.Text)
            objcmd.Parameters.AddWithValue("@LoginID", txtLoginID.Text)
            objcmd.Parameters.AddWithValue("@Password", txtPassword.Text)
            objcmd.Parameters.AddWithValue("@aID", Session("aID") & "")
            ' Finally closes the connection even when the statement throws. The exception still
            ' propagates, so the session values below stay set and no redirect happens.
            Try
                objcmd.ExecuteNonQuery()
            Finally
                objconn.Close()
            End Try

            ' Clearing these values means a later visit without a fresh choice falls into the
            ' redirect branch of Page_Load.
            Session("CamAction") = ""
            Session("aID") = ""

            Response.Redirect("CamServerView.aspx")


        End If
' This is the target of the GoTo when the name is missing. lblMessage already holds the message,
' so nothing else runs.
GoNext:


    End Sub

    Protected Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Session("CamAction") and Session("aID") are left as they are. They are cleared only
        ' after a successful save.
        Response.Redirect("CamServerView.aspx")

    End Sub

    ''' <summary>
    ''' Only mode "M" does anything here, and only when both name and IP are filled. Otherwise the
    ''' click gives no feedback. The result appears in a browser alert.
    ''' </summary>
    Protected Sub btnTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTest.Click
        If txtCamServerName.Text = "" Then
        ElseIf txtCamServerIP.Text = "" Then
        Else
            If ConfigurationManager.AppSettings("CamServer") = "M" Then
                Dim strScript As String = ""
                Dim sSystemAddress As String = "http://" & txtCamServerIP.Text & ":" & txtCamServerPort.Text
                Dim sPassword As String = txtPassword.Text
                ' When editing with a blank password box, the stored password is read so the test
                ' can use the saved credentials.
                If sPassword = "" And Session("CamAction") = "Edit" Then
                    Using objconn As New SqlConnection(ConfigurationManager.AppSettings("ConnStr"))
                        objconn.Open()
                        Dim objcmd As New SqlCommand("Select Table11_06 from Table11 WHere Table11_01=@aID", objconn)
                        objcmd.Parameters.AddWithValue("@aID", Session("aID") & "")
                        ' ExecuteScalar returns Nothing when no row matches, and appending ""
                        ' turns that into an empty password.
                        sPassword = objcmd.ExecuteScalar() & ""
                    End Using
                End If
                ' Connects with Basic authentication using the entered login. IsConnected then
                ' decides which localized message is shown.
                _systemInfo = New SystemInfo(sSystemAddress, txtLoginID.Text, sPassword, AuthenticationType.Basic)

                If _systemInfo.IsConnected Then
                    strScript = "<script>"
                    strScript += "alert('" & Me.GetLocalResourceObject("String7").ToString & " ');"
                    strScript += "</script>"
                    ' Both branches register under the key "SetVar", and the resource text is
                    ' placed inside single quotes in the alert call.
                    Page.RegisterClientScriptBlock("SetVar", strScript)
                Else
                    strScript = "<script>"
                    strScript += "alert('" & Me.GetLocalResourceObject("String8").ToString & " ');"
                    strScript += "</script>"
                    Page.RegisterClientScriptBlock("SetVar", strScript)
                End If

            End If
        End If


    End Sub
End Class
