' The guard tour (projects GuardTour and GuardTourViews, pages under GuardTour/), driven through the site as a guard
' tour user reaches it: GTLogin, then the pages of its master page menu.
Public Class GuardTourTests
    ''' <summary>
    ''' Random is not thread-safe, so Unique takes a lock on this one shared instance before drawing
    ''' from it.
    ''' </summary>
    Private Shared ReadOnly Rnd As New Random()

    ''' <summary>
    ''' Appends an eight-digit number from 10000000 to 99999998 to the prefix (Next excludes its
    ''' upper bound). For example, "gt" becomes something like "gt12345678". Each test's rows are
    ''' therefore kept apart from other tests and earlier runs, but uniqueness is not guaranteed.
    ''' </summary>
    Private Shared Function Unique(prefix As String) As String
        SyncLock Rnd
            Return prefix & Rnd.Next(10000000, 99999999).ToString()
        End SyncLock
    End Function

    ''' <summary>
    ''' Str, Int, Count and Bool each run a query through Db.Scalar and convert its single result
    ''' with the matching VB conversion (CStr, CInt, CLng, CBool). A value that can't convert throws
    ''' and fails the test.
    ''' </summary>
    Private Shared Function Str(sql As String, ParamArray args() As Object) As String
        Return CStr(Db.Scalar(sql, args))
    End Function

    Private Shared Function Int(sql As String, ParamArray args() As Object) As Integer
        Return CInt(Db.Scalar(sql, args))
    End Function

    ''' <summary>
    ''' Uses Long because PostgreSQL (the SQL here uses ILIKE and ::text) returns count(*) as
    ''' bigint, and the asserts compare it against 0L, 1L and 2L.
    ''' </summary>
    Private Shared Function Count(sql As String, ParamArray args() As Object) As Long
        Return CLng(Db.Scalar(sql, args))
    End Function

    Private Shared Function Bool(sql As String, ParamArray args() As Object) As Boolean
        Return CBool(Db.Scalar(sql, args))
    End Function

    ''' <summary>
    ''' Gives today's date in the text form the tests write into trdate and expect in report cells,
    ''' such as "&lt;td&gt;" &amp; Today() &amp; " 08:05:00&lt;/td&gt;".
    ''' </summary>
    Private Shared Function Today() As String
        Return DateTime.Now.ToString("yyyy/MM/dd")
    End Function

    ' A guard tour user made in the database (GTUser), so tests don't share accounts.
    Private Shared Function NewGtUser(Optional level As String = "Admin") As String
        ' The fixed password 'Pw1' matches GtLogin's default, so a fresh user can log in without
        ' the caller passing a password.
        Dim user = Unique("gt")
        Db.Execute("INSERT INTO gtuser (userid, password, accesslevel) VALUES (@p0, 'Pw1', @p1)", user, level)
        Return user
    End Function

    Private Shared Function GtLogin(user As String, Optional password As String = "Pw1") As Browser
        ' The login page is loaded first so that Form gets that page's fields, and b.Name turns
        ' each control id into the name it posts under.
        Dim b As New Browser()
        b.Get("GuardTour/GTLogin.aspx")
        b.Click(b.Name("btnLogin"), Form(b, "txtUserName", user, "txtPass", password))
        Return b
    End Function

    Private Shared Function LoggedIn(page As String) As Browser
        ' The user gets the default Admin level, and landing on GTTransactionList.aspx is the sign
        ' that the login worked. Only after that is the page requested and checked for status 200.
        Dim b = GtLogin(NewGtUser())
        Assert.EndsWith("GuardTour/GTTransactionList.aspx", b.Url)
        b.Get(page)
        Assert.Equal(200, b.Status)
        Return b
    End Function

    ' Posts a control's event (menu item, grid callback) as its client script does.
    Private Shared Sub PostEvent(b As Browser, uniqueId As String, argument As String, Optional values As Dictionary(Of String, String) = Nothing)
        ' When the caller passes a dictionary, that same dictionary gets the two event keys added.
        ' These are the fields ASP.NET's __doPostBack fills, and the server uses them to raise the
        ' event on the control with that UniqueID.
        Dim v = If(values, New Dictionary(Of String, String))
        v("__EVENTTARGET") = uniqueId
        v("__EVENTARGUMENT") = argument
        b.Post(v)
    End Sub

    ' The user clears a check box on the page before posting it.
    Private Shared Sub Untick(b As Browser, id As String)
        ' The name is escaped because posted names contain "$". The regex drops checked="checked"
        ' from that input in the stored HTML, so the next post leaves the box out, as a browser
        ' does for a cleared box. It only matches when name comes before checked inside the tag.
        Dim n = Regex.Escape(b.Name(id))
        b.Html = Regex.Replace(b.Html, "(<input\b[^>]*name=""" & n & """[^>]*?)\s+checked=""checked""", "$1")
    End Sub

    ' The visible index of the grid row that shows the cell text, paging the grid until it is shown.
    Private Shared Function RowOf(b As Browser, cell As String, Optional grid As String = "DataGrid") As String
        ' Starts from the grid's focused-row field name and cuts the last three characters ("$FR")
        ' to get the grid's own UniqueID. For example, "ctl00$Main$DataGrid$FR" becomes
        ' "ctl00$Main$DataGrid".
        Dim uid = b.Name(grid & "$FR")
        uid = uid.Substring(0, uid.Length - 3)
        For page = 1 To 200
            ' Searches only from the focused-row field name onward. If that name is not found,
            ' IndexOf gives -1 and the +1 makes the search start at 0, so the whole page is
            ' searched.
            Dim html = b.Html.Substring(b.Html.IndexOf(uid & "$FR""", StringComparison.Ordinal) + 1)
            ' Each row's data-vi attribute holds its visible index. A row matches only when one
            ' cell's text is exactly the given text as rendered, so text that needs HTML encoding
            ' must be passed already encoded.
            For Each m As Match In Regex.Matches(html, "<tr[^>]*data-vi=""(\d+)""[^>]*>(.*?)</tr>", RegexOptions.Singleline)
                If m.Groups(2).Value.Contains("<td>" & cell & "</td>") Then Return m.Groups(1).Value
            Next
            ' The first pass checks the page already shown. After that, "#PAGE:1", "#PAGE:2" and
            ' so on move the grid forward, and the search stops once the page has no link for the
            ' next page number. On a hit, the browser is left on the page that holds the row, so
            ' the caller's next click posts from that page.
            If Not html.Contains("#PAGE:" & page) Then Exit For
            PostEvent(b, uid, "#PAGE:" & page)
        Next
        ' Failing with XunitException reports the missing cell as an ordinary test failure that
        ' names the grid and URL.
        Throw New Xunit.Sdk.XunitException(cell & " is not in " & grid & " on " & b.Url)
    End Function

    Private Shared Function Closed(b As Browser) As Boolean
        ' The edit pages signal a successful save with this script, which reloads the opener
        ' window and closes the popup. The tests use it as their success check.
        Return b.Html.Contains("window.opener.location.reload();window.close();")
    End Function

    ' ---- logging in and out ----

    <Fact>
    Public Sub GtLogin_WritesLogInAndLandsOnTransactionList()
        ' With a new user, only one gttransaction row exists for this card, so reading cardname
        ' without ORDER BY is unambiguous. The name is written as "<user> - <access level>".
        Dim user = NewGtUser()
        Dim b = GtLogin(user)
        Assert.EndsWith("GuardTour/GTTransactionList.aspx", b.Url)
        Assert.Contains("<td>" & user & "</td>", b.Html)
        Assert.Equal("Log In", Str("SELECT transaction FROM gttransaction WHERE cardno=@p0 ORDER BY id DESC LIMIT 1", user))
        Assert.Equal(user & " - Admin", Str("SELECT cardname FROM gttransaction WHERE cardno=@p0", user))
    End Sub

    ''' <summary>
    ''' The lowercase password and the uppercased user name (for example "GT12345678") are both
    ''' refused. This shows that both comparisons are case-sensitive. The ILIKE count then shows
    ''' that none of the three failed attempts wrote a transaction under any letter case.
    ''' </summary>
    <Fact>
    Public Sub GtLogin_RefusesWrongPasswordCaseAndEmptyName()
        Dim user = NewGtUser()
        Dim b = GtLogin(user, "pw1")
        Assert.EndsWith("GTLogin.aspx", b.Url)
        Assert.Contains("Invalid login. Please try again.", b.Html)
        b = GtLogin(user.ToUpper())
        Assert.Contains("Invalid login. Please try again.", b.Html)
        b = GtLogin("")
        Assert.Contains("Please enter the login user name.", b.Html)
        Assert.Equal(0L, Count("SELECT count(*) FROM gttransaction WHERE cardno ILIKE @p0", user))
    End Sub

    <Fact>
    Public Sub GtLogout_WritesLogOutAndGoesBackToLogin()
        Dim user = NewGtUser("User")
        Dim b = GtLogin(user)
        ' The relative page name works because the login left the browser inside GuardTour/.
        b.Get("GTLogout.aspx")
        Assert.EndsWith("GuardTour/GTLogin.aspx", b.Url)
        Assert.Equal("Log Out", Str("SELECT transaction FROM gttransaction WHERE cardno=@p0 ORDER BY id DESC LIMIT 1", user))
        Assert.Equal(user & " - User", Str("SELECT cardname FROM gttransaction WHERE cardno=@p0 ORDER BY id DESC LIMIT 1", user))
    End Sub

    ''' <summary>
    ''' BaseDirectory is the test build output folder, and four levels up from it is the repository
    ''' root that holds site/Web.config. The test passes with either setting: the popup script must
    ''' be present exactly when the GT key is "Yes". The regex needs key to come before value.
    ''' </summary>
    <Fact>
    Public Sub SiteLogin_OpensGtLoginWhenGtSettingIsYes()
        Dim config = IO.File.ReadAllText(IO.Path.Combine(AppContext.BaseDirectory, "../../../../site/Web.config"))
        Dim gt = Regex.IsMatch(config, "key=""GT""\s+value=""Yes""")
        Dim b As New Browser()
        b.Login()
        Assert.Equal(gt, b.Html.Contains("window.open('GuardTour/GTLogin.aspx'"))
    End Sub

    <Fact>
    Public Sub ChangePass_ChangesOwnPasswordAndRefusesEmpty()
        Dim user = NewGtUser("User")
        Dim b = GtLogin(user)
        b.Get("GTChangePass.aspx")
        ' The page fills txtID with the logged-in user's name.
        Assert.Equal(user, b.Value(b.Name("txtID")))
        b.Click(b.Name("btnOk"), Form(b, "txtPass", ""))
        Assert.Contains("* Please enter the new password.", b.Html)
        b.Click(b.Name("btnOk"), Form(b, "txtPass", "NewPw2"))
        Assert.EndsWith("GTTransactionList.aspx", b.Url)
        ' The column holds the new password exactly as typed, and the following login with it must
        ' land on the transaction list again.
        Assert.Equal("NewPw2", Str("SELECT password FROM gtuser WHERE userid=@p0", user))
        Assert.EndsWith("GTTransactionList.aspx", GtLogin(user, "NewPw2").Url)
    End Sub

    <Fact>
    Public Sub MasterMenu_DisablesSetupForNonAdmin()
        Dim b = GtLogin(NewGtUser("User"))
        ' The master menu draws disabled items as spans with the dxsmDis class. For an Admin, no
        ' item carries it at all.
        Assert.Contains("<span class=""dxsmDis"">Users</span>", b.Html)
        Assert.Contains("<span class=""dxsmDis"">Route Monitor</span>", b.Html)
        b = GtLogin(NewGtUser("Admin"))
        Assert.DoesNotContain("class=""dxsmDis""", b.Html)
    End Sub

    ' ---- users, events, schedules, routes ----

    <Fact>
    Public Sub UserEdit_AddsByButtonAndEditsAccessLevelByMenu()
        ' The "<1>" suffix checks that the name is stored as typed and HTML-encoded when shown, so
        ' the page has "&lt;1&gt;" rather than markup.
        Dim user = Unique("guard") & "<1>"
        Dim b = LoggedIn("GTUserEdit.aspx?Mode=New")
        b.Click(b.Name("btnSave"), Form(b, "txtID", "", "txtPass", "x1"))
        Assert.Contains("alert('Please enter the User Name !')", b.Html)
        b.Click(b.Name("btnSave"), Form(b, "txtID", user, "txtPass", "x1", "cboAccessLevel", "User"))
        Assert.True(Closed(b))
        Dim id = Db.Scalar("SELECT id FROM gtuser WHERE userid=@p0", user)
        Assert.Equal("User", Str("SELECT accesslevel FROM gtuser WHERE id=@p0", id))

        ' The page shows the name as typed and leaves the stored password out; saved blank, it stays.
        b.Get("GTUserEdit.aspx?Mode=Edit&ID=" & id.ToString())
        Assert.Contains("System User : " & Net.WebUtility.HtmlEncode(user) & " ", b.Html)
        Assert.Equal("", b.Value(b.Name("txtPass")))
        ' On this page, menu item "1" of ASPxMenu2 saves. The first save leaves txtPass blank, and
        ' the stored "x1" must survive it. The second save sets "x2" and must replace it.
        PostEvent(b, "ASPxMenu2", "1", Form(b, "cboAccessLevel", "Admin"))
        Assert.True(Closed(b))
        Assert.Equal("x1", Str("SELECT password FROM gtuser WHERE id=@p0", id))
        Assert.Equal("Admin", Str("SELECT accesslevel FROM gtuser WHERE id=@p0", id))
        b.Get("GTUserEdit.aspx?Mode=Edit&ID=" & id.ToString())
        PostEvent(b, "ASPxMenu2", "1", Form(b, "txtPass", "x2"))
        Assert.Equal("x2", Str("SELECT password FROM gtuser WHERE id=@p0", id))
    End Sub

    ''' <summary>
    ''' Delete takes two posts: btnDelete only asks for confirmation, and btnOkDelete removes the
    ''' user. Both posts carry the row's visible index in the grid's focused-row field, which tells
    ''' the page which user is meant.
    ''' </summary>
    <Fact>
    Public Sub UserView_ListsAndDeletesTheFocusedUser()
        Dim user = NewGtUser("User")
        Dim b = LoggedIn("GTUserView.aspx")
        Dim row = RowOf(b, user)
        b.Click(b.Name("btnDelete"), New Dictionary(Of String, String) From {{b.Name("DataGrid$FR"), row}})
        Assert.Contains("Delete the selected user?", b.Html)
        b.Click(b.Name("btnOkDelete"), New Dictionary(Of String, String) From {{b.Name("DataGrid$FR"), row}})
        Assert.Equal(0L, Count("SELECT count(*) FROM gtuser WHERE userid=@p0", user))
        Assert.DoesNotContain("<td>" & user & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub EventEditAndView_AddEditDelete()
        Dim desc = Unique("Gate event ")
        Dim b = LoggedIn("GTEventEdit.aspx?Mode=New")
        b.Click(b.Name("btnSave"), Form(b, "txtEventDesc", ""))
        Assert.Contains("alert('Please enter the value for Event Description !')", b.Html)
        b.Click(b.Name("btnSave"), Form(b, "txtEventDesc", desc))
        Assert.True(Closed(b))
        Dim id = Db.Scalar("SELECT eventid FROM gteventcode WHERE eventdesc=@p0", desc)
        b.Get("GTEventEdit.aspx?Mode=Edit&ID=" & id.ToString())
        Assert.Equal(desc, b.Value(b.Name("txtEventDesc")))
        ' On the event edit page, menu item "2" is the save item.
        PostEvent(b, "ASPxMenu2", "2", Form(b, "txtEventDesc", desc & " B"))
        Assert.Equal(desc & " B", Str("SELECT eventdesc FROM gteventcode WHERE eventid=@p0", id))

        b.Get("GTEventView.aspx")
        Dim row = RowOf(b, desc & " B")
        ' Only the confirming button is posted here, and the row still goes, so the confirmation
        ' step is not required for the delete.
        b.Click(b.Name("btnOkDelete"), New Dictionary(Of String, String) From {{b.Name("DataGrid$FR"), row}})
        Assert.Equal(0L, Count("SELECT count(*) FROM gteventcode WHERE eventid=@p0", id))

        ' an apostrophe in the description is kept
        b = LoggedIn("GTEventEdit.aspx?Mode=New")
        b.Click(b.Name("btnSave"), Form(b, "txtEventDesc", desc & " O'Neil"))
        Assert.Equal(1L, Count("SELECT count(*) FROM gteventcode WHERE eventdesc=@p0", desc & " O'Neil"))
        Db.Execute("DELETE FROM gteventcode WHERE eventdesc=@p0", desc & " O'Neil")
    End Sub

    <Fact>
    Public Sub ScheduleEdit_SavesSevenStartEndPairs()
        Dim desc = Unique("Shift ")
        Dim b = LoggedIn("GTScheduleEdit.aspx?Mode=New")
        b.Click(b.Name("btnSave"), Form(b, "txtSchDesc", ""))
        Assert.Contains("alert('Please enter the description for Time Schedule !')", b.Html)
        Dim f = Form(b, "txtSchDesc", desc)
        ' The values are traced into the stored start times. For d = 1, STMin1 = "02" and STSec1 =
        ' "30" are saved as starttime1 "02:30". For d = 7, the pair is saved as "08:30". Every end
        ' pair gives "17:05".
        For d = 1 To 7
            f(b.Name("STMin" & d)) = Format(d + 1, "00") : f(b.Name("STSec" & d)) = "30"
            f(b.Name("ETMin" & d)) = "17" : f(b.Name("ETSec" & d)) = "05"
        Next
        b.Click(b.Name("btnSave"), f)
        Assert.True(Closed(b))
        Dim id = Db.Scalar("SELECT schid FROM gttimeschedule WHERE schdesc=@p0", desc)
        Assert.Equal("02:30", Str("SELECT starttime1 FROM gttimeschedule WHERE schid=@p0", id))
        Assert.Equal("08:30", Str("SELECT starttime7 FROM gttimeschedule WHERE schid=@p0", id))

        b.Get("GTScheduleEdit.aspx?Mode=Edit&ID=" & id.ToString())
        Assert.Equal("17", b.Value(b.Name("ETMin3")))
        ' Changing only ETMin3 to 18 turns endtime3 from "17:05" into "18:05" and leaves the other
        ' fields as the page loaded them.
        b.Click(b.Name("btnSave"), Form(b, "ETMin3", "18"))
        Assert.Equal("18:05", Str("SELECT endtime3 FROM gttimeschedule WHERE schid=@p0", id))
        b.Get("GTScheduleView.aspx")
        Dim row = RowOf(b, desc)
        b.Click(b.Name("btnOkDelete"), New Dictionary(Of String, String) From {{b.Name("DataGrid$FR"), row}})
        Assert.Equal(0L, Count("SELECT count(*) FROM gttimeschedule WHERE schid=@p0", id))
    End Sub

    ''' <summary>
    ''' Inserted straight into the table with 08:00 to 18:00 on all seven days. The schid is then
    ''' read back by its unique description.
    ''' </summary>
    Private Shared Function NewSchedule() As Integer
        Dim desc = Unique("Sched ")
        Db.Execute("INSERT INTO gttimeschedule (schdesc, starttime1, starttime2, starttime3, starttime4, starttime5, starttime6, starttime7, endtime1, endtime2, endtime3, endtime4, endtime5, endtime6, endtime7) " &
                   "VALUES (@p0, '08:00','08:00','08:00','08:00','08:00','08:00','08:00','18:00','18:00','18:00','18:00','18:00','18:00','18:00')", desc)
        Return CInt(Db.Scalar("SELECT schid FROM gttimeschedule WHERE schdesc=@p0", desc))
    End Function

    <Fact>
    Public Sub RouteEdit_SavesCardsScheduleAndCheckpoints()
        Dim desc = Unique("Round ")
        Dim sch = NewSchedule()
        Dim b = LoggedIn("GTRouteEdit.aspx?Mode=New")
        ' A description alone is refused; the first tour card number is required.
        b.Click(b.Name("btnSave"), Form(b, "txtRouteDesc", desc, "txtCardNo1", ""))
        Assert.Contains("alert('Please select the Tour Card No !')", b.Html)
        ' The controls numbered 1 and 32 set checkpoint names cp1 and cp32 and minutes cpmin1 and
        ' cpmin32, which tests both ends of the checkpoint range.
        b.Click(b.Name("btnSave"), Form(b, "txtRouteDesc", desc, "txtCardNo1", "0000088001", "cboTimeSchedule", sch.ToString(), "txtGracePeriod", "5",
                                         "ASPxButtonEdit1", "CP-A", "ASPxSpinEdit1", "10", "ASPxButtonEdit32", "CP-Z", "ASPxSpinEdit32", "15"))
        Assert.True(Closed(b))
        Dim id = Db.Scalar("SELECT routeid FROM gtroute WHERE routedesc=@p0", desc)
        Assert.Equal(sch, Int("SELECT schid FROM gtroute WHERE routeid=@p0", id))
        Assert.Equal("CP-Z", Str("SELECT cp32 FROM gtroute WHERE routeid=@p0", id))
        Assert.Equal(15, Int("SELECT cpmin32 FROM gtroute WHERE routeid=@p0", id))

        b.Get("GTRouteEdit.aspx?Mode=Edit&ID=" & id.ToString())
        Assert.Equal("CP-A", b.Value(b.Name("ASPxButtonEdit1")))
        ' Menu item "1" saves on this page. It changes cpmin1 from 10 to 12 and fills the second
        ' card number.
        PostEvent(b, "ASPxMenu2", "1", Form(b, "ASPxSpinEdit1", "12", "txtCardNo2", "0000088002"))
        Assert.Equal(12, Int("SELECT cpmin1 FROM gtroute WHERE routeid=@p0", id))
        Assert.Equal("0000088002", Str("SELECT cardno2 FROM gtroute WHERE routeid=@p0", id))

        b.Get("GTRouteView.aspx")
        Dim row = RowOf(b, desc)
        b.Click(b.Name("btnOkDelete"), New Dictionary(Of String, String) From {{b.Name("DataGrid$FR"), row}})
        Assert.Equal(0L, Count("SELECT count(*) FROM gtroute WHERE routeid=@p0", id))
    End Sub

    <Fact>
    Public Sub CardAndCheckPointLists_ShowTourCardsAndControllers()
        ' Unique("") gives eight digits, so prefixing "00" makes a ten-digit card number, the same
        ' length as "0000088001" used elsewhere.
        Dim card = "00" & Unique("")
        Dim tag = Unique("CP-")
        Db.Execute("INSERT INTO carddb (cardno, name, gtcard) VALUES (@p0, 'Tour Guard', true)", card)
        Db.Execute("INSERT INTO controller (tagname, unitno, gtmode) VALUES (@p0, '99', true)", tag)
        ' The lists are paged and unordered: the new rows may stand on any page.
        Try
            Dim b = LoggedIn("GTCardList.aspx")
            ' RowOf is called only for its check: it throws if the card never appears on any page.
            ' The Finally block still removes both inserted rows when it does.
            RowOf(b, card)
            b.Get("GTCheckPointList.aspx")
            RowOf(b, tag)
        Finally
            Db.Execute("DELETE FROM carddb WHERE cardno = @p0", card)
            Db.Execute("DELETE FROM controller WHERE tagname = @p0", tag)
        End Try
    End Sub

    ' ---- live lists ----

    <Fact>
    Public Sub TransactionList_ShowsNewestRowsAndRefreshesByCallback()
        Dim b = LoggedIn("GTTransactionList.aspx")
        Dim card = Unique("T")
        ' The row is inserted after the page has loaded, so it must be absent from the first HTML
        ' and appear only after the grid callback.
        Db.Execute("INSERT INTO gttransaction (trdate, trtime, cardno, cardname, transaction) VALUES (@p0, '07:00:00', @p1, 'Guard', 'Valid Entry')", Today(), card)
        Assert.DoesNotContain(card, b.Html)
        ' The grid's UniqueID is its focused-row field name without "$FR". An empty argument asks
        ' the grid to refresh.
        PostEvent(b, b.Name("DataGrid$FR").Replace("$FR", ""), "")
        Assert.Contains("<td>" & card & "</td>", b.Html)
    End Sub

    <Fact>
    Public Sub AlarmList_AcknowledgesFocusedAlarmAndLogsIt()
        Dim card = Unique("A")
        Dim route = Unique("R")
        Db.Execute("INSERT INTO gtalarmtransaction (trdate, trtime, routeid, cardno, cardname, location, checkpoint, status) VALUES (@p0, '09:15:00', @p2, @p1, 'Guard', '02', 'CP-Roof', 'Late In')", Today(), card, route)
        Dim b = LoggedIn("GTAlarmList.aspx")
        Dim fr = b.Name("DataGrid$FR")
        Dim row = RowOf(b, card)
        ' ASPxButton1 posted with the focused row opens the acknowledge form for that alarm, which
        ' must show the alarm's card number.
        b.Click(b.Name("ASPxButton1"), New Dictionary(Of String, String) From {{fr, row}})
        Assert.Equal(card, b.Value(b.Name("txtCardNo")))
        b.Click(b.Name("btnOk"), Form(b, "txtComment", "seen"))
        Dim id = Db.Scalar("SELECT id FROM gtalarmtransaction WHERE cardno=@p0", card)
        Assert.Equal(True, Bool("SELECT isaknowledge FROM gtalarmtransaction WHERE id=@p0", id))
        Assert.Equal("seen", Str("SELECT usercomment FROM gtalarmtransaction WHERE id=@p0", id))
        ' Acknowledging writes a gttransaction row with the alarm's status as cardname and its
        ' routeid copied across. "Aknowledge Alarm" is matched exactly as the page writes it. The
        ' acknowledged alarm then drops off the list.
        Assert.Equal("Aknowledge Alarm", Str("SELECT transaction FROM gttransaction WHERE cardname='Late In' AND routeid=@p0", route))
        Assert.DoesNotContain("<td>" & card & "</td>", b.Html)
    End Sub

    ' ---- monitor and reports ----

    <Fact>
    Public Sub RouteList_StartsTourAndBuildsTodaysCheckpoints()
        Dim sch = NewSchedule()
        Dim desc = Unique("Monitor ")
        Db.Execute("INSERT INTO gtroute (routedesc, cardno1, schid, graceperiod, cp1, cpmin1, cp2, cpmin2) VALUES (@p0, '1', @p1, 5, 'CP-A', 10, 'CP-B', 20)", desc, sch)
        ' Enumerable.Range(3, 30) gives 3 to 32, so the SET list is "cp3='',cp4='',...,cp32=''".
        ' That leaves CP-A and CP-B as the route's only checkpoints.
        Db.Execute("UPDATE gtroute SET " & String.Join(",", Enumerable.Range(3, 30).Select(Function(i) "cp" & i & "=''")) & " WHERE routedesc=@p0", desc)
        Dim id = Db.Scalar("SELECT routeid FROM gtroute WHERE routedesc=@p0", desc)
        Dim b = LoggedIn("GTRouteList.aspx")
        Dim row = RowOf(b, desc, "DataGridRoute")
        Dim fr = b.Name("DataGridRoute$FR")
        ' ASPxButton2 starts the tour of the focused route and sets its status to true.
        b.Click(b.Name("ASPxButton2"), New Dictionary(Of String, String) From {{fr, row}})
        Assert.Equal(True, Bool("SELECT status FROM gtroute WHERE routeid=@p0", id))
        ' The route's row may now stand on another page of the list: it is looked up on a fresh one.
        Dim list = LoggedIn("GTRouteList.aspx")
        RowOf(list, desc, "DataGridRoute")
        ' The route's row must read "Tour Active" in the fourth cell, after two cells whose
        ' content is not checked.
        Assert.Matches("<td>" & desc & "</td><td>[^<]*</td><td>[^<]*</td><td>Tour Active</td>", list.Html)
        ' The grid is bound again after the update; the page keeps the route focused wherever its row now stands.
        PostEvent(b, fr.Replace("DataGridRoute$FR", "DataGridCP"), "")
        ' The refresh builds today's gtrouteprocess rows, one per non-blank checkpoint, which
        ' makes two. Location "02" is CP-B, and its allowed travel time "20" is taken from cpmin2.
        Assert.Equal(2L, Count("SELECT count(*) FROM gtrouteprocess WHERE routeid=@p0 AND trdate=@p1", id, Today()))
        Assert.Equal("20", Str("SELECT allowedtraveltime FROM gtrouteprocess WHERE routeid=@p0 AND location='02'", id))
        Assert.Equal("CP-B", Str("SELECT checkpoint FROM gtrouteprocess WHERE routeid=@p0 AND location='02'", id))
        Assert.Contains("<td>CP-B</td>", b.Html)
        ' ASPxButton1 stops the tour and sets the status back to false.
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal(False, Bool("SELECT status FROM gtroute WHERE routeid=@p0", id))
    End Sub

    <Fact>
    Public Sub TransactionFilter_PadsTimesAndFiltersKindsThenExports()
        Dim card = Unique("F")
        ' Three rows for one card: 08:05 Valid Entry, 07:59 Absent and 08:30 Late In.
        Db.Execute("INSERT INTO gttransaction (trdate, trtime, cardno, cardname, routeid, transaction) VALUES (@p0, '08:05:00', @p1, 'Guard', '3', 'Valid Entry'), (@p0, '07:59:00', @p1, 'Guard', '3', 'Absent'), (@p0, '08:30:00', @p1, 'Guard', '3', 'Late In')", Today(), card)
        Dim b = LoggedIn("GTTransactionFilter.aspx")
        ' Clearing chkignorecard makes the card range apply. Otherwise the filter would ignore
        ' txtCardFrom and txtCardTo.
        Untick(b, "chkignorecard")
        ' Hours and minutes are typed as single digits ("8", "0"). With the 08:00 to 09:00 window,
        ' 08:05 and 08:30 are listed and 07:59 falls outside.
        b.Click(b.Name("ASPxButton1"), Form(b, "txtCardFrom", card, "txtCardTo", card, "txtHourFrom", "8", "txtMinuteFrom", "0", "txtHourTo", "9", "txtMinuteTo", "0"))
        Assert.EndsWith("GTTransactionLog.aspx", b.Url)
        Assert.Contains("<td>" & Today() & " 08:05:00</td>", b.Html)
        Assert.Contains("<td>Late In</td>", b.Html)
        Assert.DoesNotContain("07:59:00", b.Html)

        ' No kind ticked: no kind filter (the query stays valid).
        b.Get("GTTransactionFilter.aspx")
        Untick(b, "chkignorecard")
        For i = 1 To 12
            Untick(b, "ASPxCheckBox" & i)
        Next
        b.Click(b.Name("ASPxButton1"), Form(b, "txtCardFrom", card, "txtCardTo", card))
        ' The form leaves the time fields at their defaults, and all three rows come back, 07:59
        ' included.
        Assert.Equal(3, Regex.Matches(b.Html, "<td>" & card & "</td>").Count)

        ' Only "Absent" ticked.
        b.Get("GTTransactionFilter.aspx")
        Untick(b, "chkignorecard")
        For i = 1 To 12
            If i <> 2 Then Untick(b, "ASPxCheckBox" & i)
        Next
        b.Click(b.Name("ASPxButton1"), Form(b, "txtCardFrom", card, "txtCardTo", card))
        ' With only ASPxCheckBox2 ticked, the single remaining row is the Absent one.
        Assert.Single(Regex.Matches(b.Html, "<td>" & card & "</td>"))
        Assert.Contains("<td>Absent</td>", b.Html)

        ' Posting ASPxButton1 from the log page must still give a page that shows the card.
        b.Click(b.Name("ASPxButton1"))
        Assert.Contains(card, b.Html)
        b.Get("GTTransactionLog.aspx")
        b.Click(b.Name("ASPxButton3"))
        ' ASPxButton3 on the log page answers with a PDF, whose content starts with the "%PDF"
        ' header.
        Assert.StartsWith("%PDF", b.Html)
    End Sub

    <Fact>
    Public Sub AlarmLogFilter_FiltersByTimeCardAndRoute()
        Dim card = Unique("L")
        Dim desc = Unique("Alarm route ")
        ' The route row takes its id from the database, which is read back as text so it can fill
        ' routeid and the route drop-down.
        Db.Execute("INSERT INTO gtroute (routedesc, cardno1, schid, graceperiod) VALUES (@p0, '1', 1, 5)", desc)
        Dim route = Str("SELECT routeid::text FROM gtroute WHERE routedesc=@p0", desc)
        ' Three alarms for one card. 08:05 Absent is on the route. 09:15 Late In is on the route
        ' but falls outside the 08:00 to 09:10 window. 08:10 Early In is on route 'x'. Only the
        ' first should survive the time, card and route filters.
        Db.Execute("INSERT INTO gtalarmtransaction (trdate, trtime, routeid, cardno, cardname, location, checkpoint, status) VALUES (@p0, '08:05:00', @p2, @p1, 'Guard', '01', 'CP-A', 'Absent'), (@p0, '09:15:00', @p2, @p1, 'Guard', '02', 'CP-B', 'Late In'), (@p0, '08:10:00', 'x', @p1, 'Guard', '02', 'CP-B', 'Early In')", Today(), card, route)
        Dim b = LoggedIn("GTAlarmLogFilter.aspx")
        Untick(b, "chkignorecard")
        Untick(b, "chkignoreroute")
        b.Click(b.Name("ASPxButton1"), Form(b, "txtCardFrom", card, "txtCardTo", card, "cboRoute", route, "txtHourFrom", "8", "txtMinuteFrom", "0", "txtHourTo", "9", "txtMinuteTo", "10"))
        Assert.EndsWith("GTAlarmLog.aspx", b.Url)
        Assert.Single(Regex.Matches(b.Html, "<td>" & card & "</td>"))
        Assert.Contains("<td>" & Today() & " 08:05:00</td>", b.Html)
        b.Click(b.Name("ASPxButton1"))
        Assert.Contains(card, b.Html)
    End Sub

    <Fact>
    Public Sub TourSummary_OpensRouteReportAndIgnoreRouteShowsAll()
        Dim sch = NewSchedule()
        Dim desc = Unique("Summary ")
        Db.Execute("INSERT INTO gtroute (routedesc, cardno1, schid, graceperiod) VALUES (@p0, '0000088001', @p1, 5)", desc, sch)
        Dim id = CInt(Db.Scalar("SELECT routeid FROM gtroute WHERE routedesc=@p0", desc))
        Db.Execute("INSERT INTO gtrouteprocess (routeid, trdate, location, checkpoint, starttime, endtime, realendtime, allowedtraveltime, status) VALUES (@p0, @p1, '01', 'CP-Summary', '8:00', '8:10', '8:15', '10', 'Valid Entry')", id, Today())
        Dim b = LoggedIn("GTTourSummaryFilter.aspx")
        ' Clearing chkignoreroute puts the chosen route in the report URL next to today's date.
        ' The report then shows the route and its inserted checkpoint.
        Untick(b, "chkignoreroute")
        b.Click(b.Name("ASPxButton1"), Form(b, "cboRoute", id.ToString()))
        Assert.Contains("GTTSReport.aspx?aDate=" & Today() & "&RouteID=" & id, b.Url)
        Assert.Contains(desc, b.Html)
        Assert.Contains("CP-Summary", b.Html)

        b.Get("GTTourSummaryFilter.aspx")
        ' chkignoreroute stays as the page loads it here. The chosen route is then dropped and
        ' RouteID is left empty, and the report still includes the route.
        b.Click(b.Name("ASPxButton1"), Form(b, "cboRoute", id.ToString()))
        Assert.EndsWith("&RouteID=", b.Url)
        Assert.Contains(desc, b.Html)
    End Sub

    <Fact>
    Public Sub Report_LinksTheThreeFilters()
        ' The report menu page only links to the three filter pages, so the test checks just their
        ' hrefs.
        Dim b = LoggedIn("GTReport.aspx")
        Assert.Contains("href=""GTTourSummaryFilter.aspx""", b.Html)
        Assert.Contains("href=""GTTransactionFilter.aspx""", b.Html)
        Assert.Contains("href=""GTAlarmLogFilter.aspx""", b.Html)
    End Sub
End Class
