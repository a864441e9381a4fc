Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web
Imports System.Web.Security
Imports System.Security.Permissions
Imports System.Web.UI
Imports System.Threading
Imports System.Globalization
Imports System.Web.UI.WebControls

Partial Public Class Login
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Converts a string of binary digits to its numeric value by walking the characters from the
    ''' rightmost one leftwards, so loop counter i is the bit position counted from 1. Each
    ''' character goes through Val, and any result other than zero counts as a set bit, including
    ''' non-binary digits, while letters give 0 and are skipped. Worked example: "101" reads 1 (adds
    ''' 2^0), then 0 (skipped), then 1 (adds 2^2), giving 5. An empty string skips the loop and
    ''' returns 0.
    ''' </summary>
    Public Function Bin_To_Dec(ByVal Bin As String)
        Dim BinVal As Double, i As Integer
        Dim RevStr As Integer
        Dim StrLen As Integer

        BinVal = 0

        StrLen = Len(Bin)
        For i = 1 To StrLen
            ' StrLen doubles as the read cursor: it starts at the last character and is
            ' decremented each pass, while i keeps the weight.
            RevStr = Val(Mid(Bin, StrLen, 1))
            StrLen = StrLen - 1
            If RevStr = "0" Then GoTo SkipIt
            BinVal = BinVal + 2 ^ (i - 1)

SkipIt:
        Next
        Bin_To_Dec = BinVal
    End Function
    ''' <summary>
    ''' Turns a card number string into a signed 32-bit value and, when tblTempCard holds the number
    ''' as a zero-padded ten-digit string, returns the value derived from the stored entry instead.
    ''' A match and no match both yield the same conversion of the number; the lookup only changes
    ''' the source string.
    ''' </summary>
    Function CheckAndGetTempCardNo(ByVal crdno As String) As Integer
        Dim isCardNumeric As Boolean = True
        CheckAndGetTempCardNo = 0

        Dim cardno As Integer
        ' Numbers above Int32.MaxValue are wrapped rather than rejected: the value is widened to
        ' Long and its low four bytes are reread as an Int32. On a little-endian machine
        ' 3000000000 becomes 3000000000 - 2^32 = -1294967296.
        If (Val(crdno) > 2147483647) Then
            cardno = BitConverter.ToInt32(BitConverter.GetBytes(CLng(Val(crdno))), 0)
        Else
            cardno = Val(crdno)
        End If
        Dim strConn As String = System.Configuration.ConfigurationManager.AppSettings("ConnStr")

        Dim cnADO5 As New SqlConnection(strConn)
        cnADO5.Open()
        ' The lookup key is padded to ten digits, so "123" is searched as "0000000123"; a stored
        ' value padded differently will not match.
        Dim RcdCmd5 As New SqlCommand("Select TempCardNo from tblTempCard WHere TempCardNo='" & Format(Val(crdno), "0000000000") & "'", cnADO5)
        Dim TRcd5 As SqlDataReader = RcdCmd5.ExecuteReader
        If TRcd5.Read Then
            If (Val(TRcd5("TempCardNo").ToString()) > 2147483647) Then
                cardno = BitConverter.ToInt32(BitConverter.GetBytes(CLng(Val(TRcd5("TempCardNo").ToString()))), 0)
            Else
                cardno = Val(TRcd5("TempCardNo").ToString())
            End If
            CheckAndGetTempCardNo = cardno
            isCardNumeric = True
        Else
            CheckAndGetTempCardNo = cardno
            isCardNumeric = False
        End If
        TRcd5.Close()
        cnADO5.Close()

        Return CheckAndGetTempCardNo
    End Function

    ''' <summary>
    ''' Runs on every request, including postbacks, and blanks Session("Username") and
    ''' Session("DAction") each time, so reaching this page drops the current sign-in identity. The
    ''' title and popup header both come from the same Utility call.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim u As New Utility
        Me.ASPxPopupControl1.HeaderText = u.GetProductTitle()
        Me.Title = u.GetProductTitle()
        u = Nothing
        Session("Username") = ""
        Session("DAction") = ""
        Response.Buffer = True
        ' The first-request setup registers the installation ID, fills the language list for the
        ' checked product title and picks a default language when none is stored.
        If Not Page.IsPostBack Then
            Call CheckSoftwareID()
            Try
                If UCase(Title.ToString).Contains("FENMEVEX") Then
                    cboLanguage.Items.Clear()
                    cboLanguage.Items.Add("English", "en-US")
                    cboLanguage.Items.Add("Portuguese", "pt-BR")
                    cboLanguage.Items.Add("Spanish", "es-ES")
                End If
                ' If Session("DL") was never set, ToString throws, and the outer Catch assigns the
                ' default instead. For the checked product title it also reloads the page so
                ' InitializeCulture applies the new language.
                If Session("DL").ToString = "" Then
                    If UCase(Title.ToString).Contains("FENMEVEX") Then
                        Session("DL") = "pt-BR"
                    Else
                        Session("DL") = "en-US"
                    End If
                End If
                ' Only these four culture codes select a combo entry; any other stored code leaves
                ' the combo text unchanged, and errors are ignored.
                Try
                    Select Case Session("DL").ToString
                        Case "en-US"
                            cboLanguage.Text = "English"
                        Case "pt-BR"
                            cboLanguage.Text = "Portuguese"
                        Case "es-ES"
                            cboLanguage.Text = "Spanish"
                        Case "th-TH"
                            cboLanguage.Text = "Thai"

                    End Select
                Catch ex2 As Exception

                End Try


            Catch ex As Exception
                If UCase(Title.ToString).Contains("FENMEVEX") Then
                    Session("DL") = "pt-BR"
                    cboLanguage.SelectedIndex = 1
                    Response.Redirect("Login.aspx")
                Else
                    Session("DL") = "en-US"
                End If
            End Try
        End If

        Dim s As String
        Try
            ' Builds an expiry date in the current month and day of a fixed past year; together
            ' with Expires = 0 and no-cache, it makes the browser refetch the login page rather
            ' than reuse a stored copy.
            s = Now.Month & "/" & Now.Day & "/2005"
            Response.ExpiresAbsolute = CDate(s)
            Response.Expires = 0
            Response.CacheControl = "no-cache"
        Catch ex As Exception

        End Try



        SetFocus(txtUserName)


    End Sub

    ''' <summary>
    ''' Checks credentials against Systemuser and either counts a failure or fills the session and
    ''' sends the browser on with a client script. Both the user ID and the password comparisons use
    ''' a case-sensitive collation, so "Admin" and "admin" are different accounts.
    ''' </summary>
    Protected Sub btnLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Try
            If txtUserName.Text = "" Then
                lblMsg.Text = Me.GetLocalResourceObject("String1").ToString
                txtUserName.Focus()
                Exit Sub
            End If
            If txtPass.Text = "" Then
                lblMsg.Text = Me.GetLocalResourceObject("String2").ToString
                txtPass.Focus()
                Exit Sub
            End If

            Dim strConn As String = ConfigurationManager.AppSettings("ConnStr")

            Dim cnADO As New SqlConnection(strConn)
            Try
                cnADO.Open()
                Dim RcdCmd As New SqlCommand("Select * from Systemuser WHere userid COLLATE Latin1_General_CS_AS =@userid AND passwd COLLATE Latin1_General_CS_AS =@passwd", cnADO)
                RcdCmd.Parameters.AddWithValue("@userid", txtUserName.Text)
                RcdCmd.Parameters.AddWithValue("@passwd", txtPass.Text)
                Dim TRcd As SqlDataReader = RcdCmd.ExecuteReader
                If Not TRcd.Read Then
                    lblMsg.Text = Me.GetLocalResourceObject("String3").ToString
                    txtUserName.Focus()
                    ' The five listed account names are exempt from failure counting and from the
                    ' disabled-flag check below.
                    If txtUserName.Text = "SERVICEADMIN" Or txtUserName.Text = "FENMEVEX" Or txtUserName.Text = "CALDEBEX" Or txtUserName.Text = "JALRILIX" Or txtUserName.Text = "ALBETRO" Then
                    Else
                        ' Failures are counted in the application-wide Cache under "NoOfTryLogin"
                        ' plus the typed name, so attempts from all sessions add up. A missing
                        ' entry is Nothing, which adds to 1 on the first failure.
                        Cache("NoOfTryLogin" & txtUserName.Text) = Cache("NoOfTryLogin" & txtUserName.Text) + 1
                        ' With the default limit of 5, the fifth consecutive failure disables the
                        ' account and resets the counter to 0. The update runs even for a user ID
                        ' that has no row, in which case it changes nothing.
                        If Cache("NoOfTryLogin" & txtUserName.Text) >= GetNoOfLoginRetry() Then
                            DisableUserAccount(txtUserName.Text)
                            If Session("DL") = "pt-BR" Then
                                lblMsg.Text = "Esta conta foitemporariamente desativada, poisexcedeu o numero de tentativas validas de login. Por favor contate o administrador do sistema !"
                            Else
                                lblMsg.Text = "This account has been temporary disabled due to the number of time invalid login !"
                            End If

                            Dim au As New Utility
                            au.AuditTrial(Request.UserHostName.ToString(), txtUserName.Text, "System Login", "Login", lblMsg.Text)
                            au = Nothing
                            Cache("NoOfTryLogin" & txtUserName.Text) = 0
                        End If
                    End If

                    Exit Sub
                Else
                    Session("UpdatePassword") = False
                    Session("ChangePassword") = False
                    ' A successful login clears that user's failure count, so only consecutive
                    ' failures reach the limit.
                    Cache.Remove("NoOfTryLogin" & txtUserName.Text)
                    If txtUserName.Text = "SERVICEADMIN" Or txtUserName.Text = "FENMEVEX" Or txtUserName.Text = "CALDEBEX" Or txtUserName.Text = "JALRILIX" Or txtUserName.Text = "ALBETRO" Then
                    Else
                        ' SystemUser_04 is the flag set by DisableUserAccount; a correct password
                        ' still fails while it holds "TRUE".
                        If TRcd("SystemUser_04").ToString = "TRUE" Then
                            If Session("DL") = "pt-BR" Then
                                lblMsg.Text = "Essa conta foi desativada por motivos de seguranca! Por favor, contate o administrador do sistema !"
                            Else
                                lblMsg.Text = "This account has been disabled for security reasons ! "
                            End If
                            txtUserName.Focus()
                            Exit Sub
                        End If

                    End If

                    ' The flags are applied in this order, so SystemUser_01 = "TRUE" forces a
                    ' password change even when SystemUser_03 is also "TRUE".
                    If TRcd("SystemUser_03").ToString = "TRUE" Then
                        Session("ChangePassword") = False
                    End If
                    If TRcd("SystemUser_02").ToString = "TRUE" Then
                        Session("UpdatePassword") = True
                    End If
                    If TRcd("SystemUser_01").ToString = "TRUE" Then
                        Session("ChangePassword") = True
                    End If


                    lblMsg.Text = ""
                    Session("Password") = txtPass.Text
                    ' Cache("Role") is shared by the whole application, so each successful login
                    ' overwrites the value seen by all users.
                    Cache("Role") = TRcd("Role").ToString
                    Session("Username") = txtUserName.Text
                    Session("Role") = TRcd("Role").ToString
                    Session("RoleLevel") = TRcd("RoleLevel").ToString
                    Session("UserLastUpdateDate") = TRcd("SystemUser_05").ToString
                    Session("UserLastDayCount") = Val(TRcd("SystemUser_06").ToString)


                    ' Must run after the session values above are set, because it reads Username,
                    ' UserLastUpdateDate and UserLastDayCount from the session.
                    Call UpdateUserLogin()
                    If TRcd("SystemUser_03").ToString = "FALSE" Then
                        ' Uses the day count read before UpdateUserLogin incremented it. Example:
                        ' with a stored count of 30 and the default limit of 30, the user is sent
                        ' to change the password; a count of 29 is not.
                        If Val(TRcd("SystemUser_06").ToString) >= GetSystemDayChangePassword() Then
                            Session("ChangePassword") = True
                        End If
                    End If

                    Dim au As New Utility
                    au.AuditTrial(Request.UserHostName.ToString(), Session("Username").ToString, "System Login", "Login", "Login")
                    au = Nothing


                    ' Each startup script uses its own key, so the monitor window, the guard-tour
                    ' window and the redirect can all be emitted on the same response.
                    If ConfigurationManager.AppSettings("Popup") = "Yes" Then
                        Dim msg As String
                        msg = "<script>"
                        msg = msg + "mywindow = window.open('LiveMonitorTool.aspx','MON','height=5,width=5,status=no,toolbar=no,menubar=no,location=no');mywindow.moveTo(0,0);mywindow.blur();"
                        msg = msg + "</script>"
                        Page.RegisterStartupScript("AAA", msg)
                    End If

                    If ConfigurationManager.AppSettings("GT") = "Yes" Then
                        Dim msg1 As String
                        msg1 = "<script>"
                        msg1 = msg1 + "window.open('GuardTour/GTLogin.aspx','GTS','scrollbars=1,toolbars=0,location=0,status=1,menubar=0,resizable=1');mywindow.blur();"
                        msg1 = msg1 + "</script>"
                        Page.RegisterStartupScript("ABA", msg1)
                    End If
                    Dim msg2 As String
                    ' The next page is reached through a client-side script rather than a server
                    ' redirect, so the extra windows registered above open before the browser
                    ' leaves.
                    If Session("ChangePassword") = True Then
                        msg2 = "<script>"
                        msg2 = msg2 + "window.location = 'User/EditPassword.aspx';"
                        msg2 = msg2 + "</script>"
                    Else
                        msg2 = "<script>"
                        msg2 = msg2 + "window.location = '" & ConfigurationManager.AppSettings("MainPageAfterLogin") & "';"
                        msg2 = msg2 + "</script>"
                    End If

                    Page.RegisterStartupScript("", msg2)

                End If
            Catch ex As Exception
                ' Any exception inside this block, not only a failed connection, shows this
                ' message. Finally closes the connection, and the open reader with it, on every
                ' path, including the early Exit Sub returns.
                lblMsg.Text = "DB Connection Fail."
                txtPass.Focus()

            Finally
                cnADO.Close()
            End Try
        Catch ex1 As Exception
            lblMsg.Text = ex1.Message
            txtPass.Focus()

        End Try
    End Sub


    ''' <summary>
    ''' Sets the disabled flag SystemUser_04 for one user. Errors are swallowed so that a failed
    ''' update does not interrupt the login response. Appending "" turns a Nothing argument into an
    ''' empty string.
    ''' </summary>
    Private Sub DisableUserAccount(ByVal UserID As String)
        Try
            Dim strSQL As String
            strSQL = "UPDATE SystemUser set "

            strSQL = strSQL & "SystemUser_04 = 'TRUE'"

            strSQL = strSQL & " Where UserID=@UserID"

            Dim strConn As String = System.Configuration.ConfigurationManager.AppSettings("ConnStr")
            Dim cnADOcc As New SqlConnection(strConn)
            cnADOcc.Open()

            Dim cmdADO As New SqlCommand(strSQL, cnADOcc)
            cmdADO.Parameters.AddWithValue("@UserID", UserID & "")
            cmdADO.ExecuteNonQuery()
            cnADOcc.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Records the first login of each calendar day. The date is eight digits, year then month then
    ''' day. SystemUser_06 is raised by one only when the stored date differs from today. Example: a
    ''' stored count of 4 becomes '5' on the first login of a new day, and later logins that day
    ''' leave it at 5. SystemUser_06 therefore counts days with a login.
    ''' </summary>
    Private Sub UpdateUserLogin()
        Try
            Dim dt As String
            dt = Format(Date.Now, "yyyy") & Format(Date.Now, "MM") & Format(Date.Now, "dd")
            If Not Session("UserLastUpdateDate") = dt Then

                Dim strSQL As String
                strSQL = "UPDATE SystemUser set "

                strSQL = strSQL & "SystemUser_05 = '" & dt & "',"
                strSQL = strSQL & "SystemUser_06 = '" & Val(Session("UserLastDayCount")) + 1 & "'"

                strSQL = strSQL & " Where UserID=@UserID"


                Dim strConn As String = System.Configuration.ConfigurationManager.AppSettings("ConnStr")
                Dim cnADOcc As New SqlConnection(strConn)
                cnADOcc.Open()

                Dim cmdADO As New SqlCommand(strSQL, cnADOcc)
                cmdADO.Parameters.AddWithValue("@UserID", Session("Username") & "")
                cmdADO.ExecuteNonQuery()
                cnADOcc.Close()
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reads the number of days before a forced password change from column ordinal 31 of the first
    ''' Table39 row. It falls back to 30 when there is no row or the read fails. A non-numeric value
    ''' gives 0 through Val, which makes every day count reach the limit.
    ''' </summary>
    Private Function GetSystemDayChangePassword() As Integer
        Dim iDay As Integer = 30
        Dim strConn As String = ConfigurationManager.AppSettings("ConnStr")

        Dim cnADO As New SqlConnection(strConn)
        Try
            cnADO.Open()
            Dim RcdCmd As New SqlCommand("Select * from Table39", cnADO)
            Dim TRcd As SqlDataReader = RcdCmd.ExecuteReader
            If TRcd.Read Then
                iDay = Val(TRcd(31).ToString)


            End If
            TRcd.Close()
            cnADO.Close()
        Catch ex As Exception
            cnADO.Close()
        End Try
        Return iDay
    End Function
    ''' <summary>
    ''' Reads the failed-login limit from column ordinal 32 of the first Table39 row, defaulting to
    ''' 5 when there is no row or the read fails. A stored 0 means the very first failure disables
    ''' the account, since 1 &gt;= 0.
    ''' </summary>
    Private Function GetNoOfLoginRetry() As Integer
        Dim imax As Integer = 5
        Dim strConn As String = ConfigurationManager.AppSettings("ConnStr")

        Dim cnADO As New SqlConnection(strConn)
        Try
            cnADO.Open()
            Dim RcdCmd As New SqlCommand("Select * from Table39", cnADO)
            Dim TRcd As SqlDataReader = RcdCmd.ExecuteReader
            If TRcd.Read Then
                imax = Val(TRcd(32).ToString)


            End If
            TRcd.Close()
            cnADO.Close()
        Catch ex As Exception
            cnADO.Close()
        End Try
        Return imax
    End Function
    ''' <summary>
    ''' Generates an installation ID and stores it when tblGlobalUtility_12 is blank. The UPDATE has
    ''' no WHERE clause, so it writes every row, and it writes none when the table is empty.
    ''' Exceptions are caught so the login page still loads.
    ''' </summary>
    Private Sub CheckSoftwareID()
        Dim strConn As String = ConfigurationManager.AppSettings("ConnStr")

        Dim cnADO As New SqlConnection(strConn)
        Try
            cnADO.Open()
            Dim RcdCmd As New SqlCommand("Select tblGlobalUtility_12 from tblGlobalUtility", cnADO)
            Dim TRcd As SqlDataReader = RcdCmd.ExecuteReader
            Dim iUpdate As Boolean = False
            If TRcd.Read Then
                If TRcd(0).ToString.Trim = "" Then
                    iUpdate = False
                Else
                    iUpdate = True
                End If
            Else
                iUpdate = False
            End If
            TRcd.Close()
            If iUpdate = False Then
                Dim m_ID As String
                m_ID = GetInstallationID()
                Dim strSQL As String
                strSQL = "UPDATE tblGlobalUtility set tblGlobalUtility_12='" & m_ID & "'"
                Dim cmdADO As New SqlCommand(strSQL, cnADO)
                cmdADO.ExecuteNonQuery()
            End If
        Catch ex As Exception
            cnADO.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Tests tblGlobalUtility_11 for a blank value and, in that case, writes a generated ID through
    ''' the same UPDATE statement as CheckSoftwareID.
    ''' </summary>
    Private Sub CheckCPUID()
        Dim strConn As String = ConfigurationManager.AppSettings("ConnStr")

        Dim cnADO As New SqlConnection(strConn)
        Try
            cnADO.Open()
            Dim RcdCmd As New SqlCommand("Select tblGlobalUtility_11 from tblGlobalUtility", cnADO)
            Dim TRcd As SqlDataReader = RcdCmd.ExecuteReader
            Dim iUpdate As Boolean = False
            If TRcd.Read Then
                If TRcd(0).ToString.Trim = "" Then
                    iUpdate = False
                Else
                    iUpdate = True
                End If
            Else
                iUpdate = False
            End If
            TRcd.Close()
            If iUpdate = False Then
                Dim m_ID As String
                m_ID = GetInstallationID()
                Dim strSQL As String
                strSQL = "UPDATE tblGlobalUtility set tblGlobalUtility_12='" & m_ID & "'"
                Dim cmdADO As New SqlCommand(strSQL, cnADO)
                cmdADO.ExecuteNonQuery()
            End If
        Catch ex As Exception
            cnADO.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Builds a random ID of sixteen digits in four dash-separated groups, such as
    ''' dddd-dddd-dddd-dddd (19 characters). Randomize seeds from the system timer. CInt rounds 9 *
    ''' Rnd(), so each digit falls in 0 to 9.
    ''' </summary>
    Private Function GetInstallationID() As String
        Try
            Dim strPass As String = ""
            Dim i As Integer
            Randomize()
            For i = 0 To 12 + 3
                strPass = strPass & CStr(CInt(9 * Rnd()))
                ' A dash follows every fourth digit (i = 3, 7, 11) but not the last (i = 15).
                If i <> 15 And (i + 1) Mod 4 = 0 Then
                    strPass = strPass & "-"
                End If
            Next
            Return strPass
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' ASP.NET calls this before Page_Load, so the language chosen on the previous request takes
    ''' effect here. When Session("DL") is Nothing, VB treats it as equal to "", so en-US is used.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        Dim s As String
        If Not Session("DL") = "" Then
            s = Session("DL").ToString
        Else
            s = "en-US"
        End If
        Me.UICulture = s
        Me.Culture = s
        Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(s)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(s)
        MyBase.InitializeCulture()
    End Sub

    ''' <summary>
    ''' The language buttons only store a culture code and reload the page; the new culture is
    ''' applied by InitializeCulture on the next request.
    ''' </summary>
    Protected Sub ASPxButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton4.Click
        Session("DL") = "en-US"
        Response.Redirect("login.aspx")
    End Sub

    Protected Sub ASPxButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton2.Click
        Session("DL") = "zh-CN"
        Response.Redirect("login.aspx")
    End Sub

    Protected Sub ASPxButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ASPxButton3.Click
        Session("DL") = "pt-BR"
        Response.Redirect("login.aspx")
    End Sub
    ''' <summary>
    ''' Doubles single quotes so the text can sit inside a SQL string literal, for example it's
    ''' becomes it''s.
    ''' </summary>
    Function RepStr(ByVal text As String) As String
        Return text.Replace("'", "''")
    End Function

    ''' <summary>
    ''' The selected item's value is a culture code such as "pt-BR". The reload lets
    ''' InitializeCulture apply it.
    ''' </summary>
    Protected Sub cboLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLanguage.SelectedIndexChanged
        Try
            Session("DL") = cboLanguage.SelectedItem.Value
            Response.Redirect("login.aspx")
        Catch ex As Exception
        End Try
    End Sub
End Class
