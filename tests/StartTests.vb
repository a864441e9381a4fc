' Log in, see the main page, change the password, log out.
Public Class StartTests
    ''' <summary>
    ''' Each call makes a fresh account named "u" plus eight hex characters of a new GUID, so failed
    ''' logins and password changes from other runs never reach it; the password is stored as given,
    ''' which the Passwd checks below rely on.
    ''' </summary>
    Private Shared Function NewUser(password As String) As String
        Dim id = "u" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Db.Execute("INSERT INTO SystemUser (UserID, Passwd, Role, RoleLevel, SystemUser_01, SystemUser_02, SystemUser_03, SystemUser_04, SystemUser_05, SystemUser_06) VALUES (@p0, @p1, 'Enterprise System Admin', '00', 'FALSE', 'FALSE', 'FALSE', 'FALSE', '', '0')", id, password)
        Return id
    End Function

    <Fact>
    Public Sub LoginOpensMainPageWithLiveTransactions()
        Dim tag = "T" & Guid.NewGuid().ToString("N").Substring(0, 6)
        ' Main shows the newest 20 live rows: earlier runs' rows of the same day are cleared so this one is among them.
        Db.Execute("DELETE FROM tblTransactionLive WHERE TrName = 'Live Test'")
        ' The unique tag goes into TrController, and the 23:59:59 time on today's date puts the
        ' row after any other of the day.
        Db.Execute("INSERT INTO tblTransactionLive (TrDate, TrTime, CardNo, UnitNo, TrCode, TrController, TrName) VALUES (@p0, '23:59:59', '0000000001', '01', 'C6', @p1, 'Live Test')", Now.ToString("yyyy/MM/dd"), tag)
        Dim b As New Browser
        b.Login()
        Assert.Contains("/Main.aspx", b.Url)
        ' The tag is in the page only if the inserted row is listed.
        Assert.Contains(tag, b.Html)
    End Sub

    <Fact>
    Public Sub EmptyNameAndWrongPasswordAreRefusedAndCountedToLockout()
        Dim id = NewUser("secret")
        Dim b As New Browser
        ' An empty user name is refused with its own message, although the password is right.
        b.Login("", "secret")
        Assert.Contains("Please enter your user name.", b.Html)
        For i = 1 To 3
            ' Each of three wrong passwords for the same name leaves the browser on the login
            ' page.
            b.Click(b.Name("btnLogin"), New Dictionary(Of String, String) From {{b.Name("txtUserName"), id}, {b.Name("txtPass"), "wrong"}})
            Assert.Contains("/Login.aspx", b.Url)
        Next
        Assert.Contains("temporary disabled", b.Html)
        ' After the third failure SystemUser_04 reads "TRUE".
        Assert.Equal("TRUE", CStr(Db.Scalar("SELECT SystemUser_04 FROM SystemUser WHERE UserID = @p0", id)))
        ' Once the account is locked, even the right password is refused.
        b.Login(id, "secret")
        Assert.Contains("disabled for security reasons", b.Html)
        ' The count is the account's own: failures under another name don't add to it, and a new
        ' session goes on with it.
        Dim id2 = NewUser("secret")
        ' One failure counts for id2; the next two are under a name that only contains id2, so
        ' they leave its count at one.
        b.Login(id2, "wrong")
        For i = 1 To 2
            b.Click(b.Name("btnLogin"), New Dictionary(Of String, String) From {{b.Name("txtUserName"), "other" & id2}, {b.Name("txtPass"), "wrong"}})
        Next
        Assert.DoesNotContain("temporary disabled", b.Html)
        ' A new Browser starts a new session, and this failure is only the second for id2.
        b = New Browser
        b.Login(id2, "wrong")
        Assert.DoesNotContain("temporary disabled", b.Html)
        b = New Browser
        ' The third failure, in a third session, locks id2: one failure in each of three sessions
        ' makes three.
        b.Login(id2, "wrong")
        Assert.Contains("temporary disabled", b.Html)
        Assert.Equal("TRUE", CStr(Db.Scalar("SELECT SystemUser_04 FROM SystemUser WHERE UserID = @p0", id2)))
    End Sub

    <Fact>
    Public Sub ChangePasswordChecksTheFieldsThenLogsInWithTheNewOne()
        Dim id = NewUser("old1")
        Dim b As New Browser
        b.Login(id, "old1")
        b.Get("User/EditPassword.aspx")
        Dim save = b.Name("BtnSave")
        ' A confirmation that differs from the new password leaves the stored one unchanged.
        b.Click(save, New Dictionary(Of String, String) From {{b.Name("txtOld"), "old1"}, {b.Name("txtNew"), "new1"}, {b.Name("txtNew2"), "other"}})
        Assert.Equal("old1", CStr(Db.Scalar("SELECT Passwd FROM SystemUser WHERE UserID = @p0", id)))
        ' A wrong old password is refused even when both new boxes match.
        b.Click(save, New Dictionary(Of String, String) From {{b.Name("txtOld"), "bad"}, {b.Name("txtNew"), "new1"}, {b.Name("txtNew2"), "new1"}})
        Assert.Equal("old1", CStr(Db.Scalar("SELECT Passwd FROM SystemUser WHERE UserID = @p0", id)))
        b.Click(save, New Dictionary(Of String, String) From {{b.Name("txtOld"), "old1"}, {b.Name("txtNew"), "new1"}, {b.Name("txtNew2"), "new1"}})
        Assert.Equal("new1", CStr(Db.Scalar("SELECT Passwd FROM SystemUser WHERE UserID = @p0", id)))
        ' A second change in the same session is checked against the password now stored.
        b.Get(Browser.Site & "User/EditPassword.aspx")
        b.Click(save, New Dictionary(Of String, String) From {{b.Name("txtOld"), "new1"}, {b.Name("txtNew"), "new2"}, {b.Name("txtNew2"), "new2"}})
        Assert.Equal("new2", CStr(Db.Scalar("SELECT Passwd FROM SystemUser WHERE UserID = @p0", id)))
        ' The login checks the stored value, so new2 now reaches the main page.
        b.Login(id, "new2")
        Assert.Contains("/Main.aspx", b.Url)
    End Sub

    <Fact>
    Public Sub ChangePasswordKeepsToTheSessionsOwnUserAfterAnotherLogsIn()
        Dim id = NewUser("mine1")
        Dim other = NewUser("theirs1")
        Dim b As New Browser
        b.Login(id, "mine1")
        ' Call lets the statement begin with New; this second session logs in another user while b
        ' stays logged in.
        Call New Browser().Login(other, "theirs1")
        b.Get("User/EditPassword.aspx")
        ' The change goes to the user of b's session, not to the one who logged in last.
        b.Click(b.Name("BtnSave"), New Dictionary(Of String, String) From {{b.Name("txtOld"), "mine1"}, {b.Name("txtNew"), "mine2"}, {b.Name("txtNew2"), "mine2"}})
        Assert.Equal("mine2", CStr(Db.Scalar("SELECT Passwd FROM SystemUser WHERE UserID = @p0", id)))
        Assert.Equal("theirs1", CStr(Db.Scalar("SELECT Passwd FROM SystemUser WHERE UserID = @p0", other)))
    End Sub

    <Fact>
    Public Sub LogoutWritesAuditAndPagesThenSendToLogin()
        Dim id = NewUser("pw")
        Dim b As New Browser
        b.Login(id, "pw")
        b.Get("Logout.aspx")
        Assert.Contains("/Login.aspx", b.Url)
        ' The user id is new, so one Logout row shows that logout wrote its audit entry once.
        Assert.Equal(1, CInt(Db.Scalar("SELECT COUNT(*) FROM tblAuditTrial WHERE aUserID = @p0 AND aAction = 'Logout'", id)))
        b.Get("Main.aspx")
        ' Url and Html are joined so the check passes whether Main redirects to the login page or
        ' only links to it.
        Assert.Contains("Login.aspx", b.Url & b.Html)
        Assert.DoesNotContain("Live Test", b.Html)
    End Sub
End Class
