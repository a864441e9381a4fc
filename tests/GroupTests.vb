' Access levels, time zones, time sets, holidays, alarms, events, lifts, racks and live views
' (projects Group, TimeZone, Holiday, Alarm, TimeSet and Event), driven through the site as a user reaches them after
' logging in. Controllers, cards and transactions are put in the database directly (Db.Execute);
' the pages hand over to ~/Download and the hand-over is what is checked here.
Public Class GroupTests

    ' Focuses the row of the text (or ticks it), then clicks the button.
    Private Shared Sub ClickOnRow(b As Browser, text As String, button As String, Optional tick As Boolean = False, Optional values As Dictionary(Of String, String) = Nothing)
        ' The row value is read from the grid markup already in the browser, so the page listing
        ' the text must be loaded first; if the text is not on any row the test stops here instead
        ' of posting an empty selection.
        Dim row = RowOf(b, text)
        Assert.NotNull(row)
        ' The caller's dictionary is used as it is, and the grid key is added into it, so extra
        ' fields such as a password or a description go out with the same click.
        Dim f = If(values, New Dictionary(Of String, String))
        ' A tick posts the row as the grid's selection and otherwise as its focused row. For
        ' example, ClickOnRow(b, desc, "buttonEdit") sends the focused row, which is what the edit
        ' and delete buttons act on.
        f(b.Name(If(tick, "DataGrid$SEL", "DataGrid$FR"))) = row
        b.Click(b.Name(button), f)
    End Sub

    ' Posts a callback (callback panel, grid or timer) as its client object does.
    Private Shared Sub Callback(b As Browser, control As String, parameter As String, Optional values As Dictionary(Of String, String) = Nothing)
        ' Fields the caller passes, such as a focused row or a combo value, are posted together
        ' with the event, so the server reads them while it handles the callback.
        Dim f = If(values, New Dictionary(Of String, String))
        ' The full client name is taken from the script text, where it appears quoted and followed
        ' by a closing parenthesis. Markup containing 'ctl00$Main$DataGrid') gives
        ' ctl00$Main$DataGrid. When the script does not contain the name, b.Name supplies it
        ' instead.
        Dim m = Regex.Match(b.Html, "'((?:[^']*\$)?" & control & ")'\)")
        f("__EVENTTARGET") = If(m.Success, m.Groups(1).Value, b.Name(control))
        ' The parameter is the command the server-side handler reads, for example "#EDIT:" and a
        ' row value, "#UPDATE", a controller tag, or a group number.
        f("__EVENTARGUMENT") = parameter
        b.Post(f)
    End Sub

    Private Shared Function Text(b As Browser, id As String) As String
        ' The id matches either exactly or as the end of a generated id after an underscore, so
        ' lbl1 matches "ctl00_Main_lbl1" but not "lbl1_1". Only text up to the first tag is
        ' captured, and a missing element gives an empty string.
        Dim m = Regex.Match(b.Html, "id=""(?:[^""]*_)?" & id & """[^>]*>([^<]*)<")
        ' Entities are decoded so that assertions compare the text as it is displayed, for example
        ' "&lt;" becomes "<".
        Return Net.WebUtility.HtmlDecode(m.Groups(1).Value)
    End Function

    ' The name and value of the check box (CheckBoxList item or DataGrid template) on the row or
    ' label showing the text.
    Private Shared Function ListItem(b As Browser, list As String, label As String) As KeyValuePair(Of String, String)
        ' The \1 backreference ties each label to its own input through the label's for attribute.
        ' The label text must equal the wanted text exactly, and the first matching item is
        ' returned as its posted name and value.
        For Each m As Match In Regex.Matches(b.Html, "<input id=""([^""]*" & list & "_\d+)"" type=""checkbox"" name=""([^""]*)""[^>]*value=""([^""]*)""[^>]*/><label for=""\1"">([^<]*)</label>")
            If m.Groups(4).Value = label Then Return New KeyValuePair(Of String, String)(m.Groups(2).Value, m.Groups(3).Value)
        Next
        ' Throwing the xUnit exception fails the test with the missing label in its message,
        ' instead of returning an empty pair.
        Throw New Xunit.Sdk.XunitException("no item " & label)
    End Function

    Private Shared Function RowField(b As Browser, rowText As String, id As String) As String
        ' Singleline lets a row span several lines of markup, and the lazy match stops each row at
        ' its first closing tr tag.
        For Each m As Match In Regex.Matches(b.Html, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline)
            ' The text is looked for as the whole content of a cell, between ">" and "<", so a tag
            ' such as "GL12" does not match a row showing "GL123".
            If m.Groups(1).Value.Contains(">" & rowText & "<") Then
                ' When a matching row has no field with this id, the search moves on to later rows
                ' that show the same text.
                Dim f = Regex.Match(m.Groups(1).Value, "name=""([^""]*\$" & id & ")""")
                If f.Success Then Return f.Groups(1).Value
            End If
        Next
        Throw New Xunit.Sdk.XunitException("no " & id & " on row " & rowText)
    End Function

    ' A free two-digit number (10-99) for the table's key column.
    Private Shared Function FreeNo(table As String, column As String) As String
        ' Random.Next excludes its upper bound, so the numbers drawn run from 10 to 98, and Format
        ' pads them to two digits.
        Dim r As New Random()
        Dim no As String
        Do
            no = Format(r.Next(10, 99), "00")
        Loop While CLng(Db.Scalar("SELECT count(*) FROM " & table & " WHERE " & column & " = @p0", no)) > 0
        Return no
    End Function

    Private Shared Sub AddController(tag As String, unit As String, Optional alarm As Boolean = False, Optional lift As Boolean = False)
        ' "desc" is quoted because it is an SQL keyword. The description "Group test door" is what
        ' the alarm parameter page later copies into its form. The '0', '0', 'NULL' and 0 starting
        ' values are what the anti-passback and live-view tests expect to see changed.
        Db.Execute("INSERT INTO controller (tagname, ""desc"", unitno, alarmmode, liftmode, controller_03, controller_07, controller_11, antipbtz) VALUES (@p0, 'Group test door', @p1, @p2, @p3, '0', '0', 'NULL', 0)", tag, unit, alarm, lift)
    End Sub

    ' ---- TimeZone: time zones ----------------------------------------------------------------

    <Fact>
    Public Sub TimeZoneIsAddedEditedDeletedAndHandedToTheDownload()
        Dim desc = NewTag("TZ")
        ' Opened with no add or edit in the session, the editor goes to the start page.
        Assert.EndsWith("/Default.aspx", LoggedIn("TimeZone/EditTimeZone.aspx").Url)
        Dim b = LoggedIn("TimeZone/TimeZoneView.aspx")
        b.Click(b.Name("buttonAdd"))
        Assert.EndsWith("TimeZone/EditTimeZone.aspx", b.Url)
        Dim no = FreeNo("timezone", "tzno")
        ' Counting existing audit rows first means the final check needs exactly one new "Delete
        ' Time Zone" row, even if earlier runs left rows with the same number.
        Dim audits = CLng(Db.Scalar("SELECT count(*) FROM tblaudittrial WHERE aaction = @p0", "Delete Time Zone : " & no))
        b.Click(b.Name("BtnEdit"), Form(b, "txtTimeZOne", no, "txtDesc", desc, "txtMonday", "00", "txtHoliday", "00"))
        Assert.True(PopupShown(b))
        Assert.Equal("00", CStr(Db.Scalar("SELECT mon FROM timezone WHERE tzno = @p0", no)))
        ' This popup button goes back to the list page, where the new zone is found by its
        ' description.
        b.Click(b.Name("ASPxButton3"))
        ClickOnRow(b, desc, "buttonEdit")
        Assert.EndsWith("TimeZone/EditTimeZone.aspx", b.Url)
        Assert.Equal(desc, b.Value(b.Name("txtDesc")))
        b.Click(b.Name("BtnEdit"), Form(b, "txtDesc", desc & "x", "txtTuesday", "00"))
        ' This button hands over to the download page instead of the list, and the URL carries
        ' DA=TimeZone.
        b.Click(b.Name("ASPxButton2"))
        Assert.EndsWith("Download/Download.aspx?DA=TimeZone", b.Url)
        Assert.Equal("00", CStr(Db.Scalar("SELECT tue FROM timezone WHERE descr = @p0", desc & "x")))
        ' The browser is on the download page, so the list is loaded again before the row is
        ' picked. The description now ends in "x" after the edit.
        b.Get(Browser.Site & "TimeZone/TimeZoneView.aspx")
        ClickOnRow(b, desc & "x", "buttonDelete")
        Assert.True(PopupShown(b))
        ' ASPxButton1 confirms the delete in the popup, and the zone row and one audit entry are
        ' checked afterwards.
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM timezone WHERE tzno = @p0", no)))
        Assert.Equal(audits + 1, CLng(Db.Scalar("SELECT count(*) FROM tblaudittrial WHERE aaction = @p0", "Delete Time Zone : " & no)))
    End Sub

    <Fact>
    Public Sub TimeZoneNumbersAreCheckedAsTheyAreSavedAndBuiltInZonesStay()
        Dim b = LoggedIn("TimeZone/TimeZoneView.aspx")
        ' Zone 01 is built in, so trying to edit it only shows the refusal text and does not open
        ' the editor.
        ClickOnRow(b, "01", "buttonEdit")
        Assert.Equal("Time zones 00 and 01 are built in and cannot be changed or deleted.", Text(b, "lblError"))
        b.Click(b.Name("buttonAdd"))
        ' "1" is saved as "01", which exists: refused, nothing added.
        b.Click(b.Name("BtnEdit"), Form(b, "txtTimeZOne", "1", "txtDesc", "dup"))
        Assert.Equal("This time zone number already exists.", Text(b, "lblMessage"))
        ' Exactly one row for "01" means the duplicate was not added and the built-in zone is
        ' still there.
        Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM timezone WHERE tzno = '01'")))
    End Sub

    <Fact>
    Public Sub TimeZoneCallbackShowsTheTimeSetsOfTheFocusedZone()
        Dim b = LoggedIn("TimeZone/TimeZoneView.aspx")
        ' The zone's row is posted as the focused row with the callback, and the panel shows the
        ' time sets that belong to that zone.
        Callback(b, "ASPxCallbackPanel1", "", Form(b, "DataGrid$FR", RowOf(b, "01")))
        Assert.Equal("TZ No : 01", Text(b, "Label13"))
        Assert.Equal("01", Text(b, "lbl1"))
        ' "||" concatenates text in SQL. The expected label is built from the seeded time set, so
        ' the check holds whatever times 01 has, for example "08:00 To 17:00".
        Dim ts = Db.Scalar("SELECT start01 || ' To ' || end01 FROM timeset WHERE tsno = '01'")
        Assert.Equal(CStr(ts), Text(b, "lbl1_1"))
    End Sub

    ' ---- TimeSet: time sets ------------------------------------------------------------------

    <Fact>
    Public Sub TimeSetIsAddedEditedAndDeleted()
        Dim desc = NewTag("TS")
        Dim no = FreeNo("timeset", "tsno")
        Dim b = LoggedIn("TimeSet/TimeSet.aspx")
        b.Click(b.Name("buttonAdd"))
        ' "1" is stored as "01", a built-in set, so the save is refused before a free number is
        ' tried.
        b.Click(b.Name("BtnEdit"), Form(b, "txtTimeSetNo", "1", "txtDesc", "dup"))
        Assert.Equal("This time set number already exists.", Text(b, "lblMessage"))
        ' IHF1 and IMF1 are the start hour and minute, and ITH1 and ITM1 the end hour and minute.
        ' The values 8 and 5 are stored zero-padded as "08:05".
        b.Click(b.Name("BtnEdit"), Form(b, "txtTimeSetNo", no, "txtDesc", desc, "IHF1", "8", "IMF1", "5", "ITH1", "17", "ITM1", "30"))
        Assert.True(PopupShown(b))
        Assert.Equal("08:05", CStr(Db.Scalar("SELECT start01 FROM timeset WHERE tsno = @p0", no)))
        b.Click(b.Name("ASPxButton3"))
        ClickOnRow(b, desc, "buttonEdit")
        Assert.Equal("17", b.Value(b.Name("ITH1")))
        ' Only the end hour changes, and the minute stays 30, so the end becomes "18:30".
        b.Click(b.Name("BtnEdit"), Form(b, "ITH1", "18"))
        Assert.Equal("18:30", CStr(Db.Scalar("SELECT end01 FROM timeset WHERE tsno = @p0", no)))
        b.Click(b.Name("ASPxButton2"))
        Assert.EndsWith("Download/Download.aspx?DA=TimeSet", b.Url)
        b.Get(Browser.Site & "TimeSet/TimeSet.aspx")
        ' Set 00 is built in, so its delete is refused with an error label and the row remains.
        ClickOnRow(b, "00", "buttonDelete")
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal("Time sets 00 and 01 are built in and cannot be changed or deleted.", Text(b, "lblError"))
        ClickOnRow(b, desc, "buttonDelete")
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM timeset WHERE tsno = @p0", no)))
    End Sub

    ' ---- Holiday and Alarm: holidays ---------------------------------------------------------

    ' Adds a holiday on its list page (a second add of its number is refused), edits it, hands it
    ' to the download and deletes it; the browser holds the list page's answer to the delete.
    Private Shared Function AddEditDeleteHoliday(view As String, table As String, timeList As String, time As String, da As String) As Browser
        Dim desc = NewTag("H")
        Dim no = FreeNo(table, "holno")
        Dim b = LoggedIn(view)
        b.Click(b.Name("BtnAdd"))
        b.Click(b.Name("BtnEdit"), Form(b, "txtHolidayNo", no, "txtDesc", desc, "txtMonth", "12", "txtDay", "25", timeList, time))
        Assert.True(PopupShown(b))
        ' The stored record reads, for example, "12|25|00" for 25 December on set 00.
        Assert.Equal("12|25|" & time, CStr(Db.Scalar("SELECT mm || '|' || dd || '|' || tsno FROM " & table & " WHERE holno = @p0", no)))
        b.Click(b.Name("ASPxButton3"))
        b.Click(b.Name("BtnAdd"))
        ' CInt drops a leading zero, but numbers from FreeNo run from 10 to 98, so "42" is posted
        ' again as "42" and the save is refused as an exact repeat.
        b.Click(b.Name("BtnEdit"), Form(b, "txtHolidayNo", CStr(CInt(no)), "txtDesc", "dup"))
        Assert.EndsWith("holiday number already exists.", Text(b, "lblMessage"))
        ' After the refusal the browser is still on the editor, so the list is loaded again before
        ' the row is focused.
        b.Get(Browser.Site & view)
        ClickOnRow(b, desc, "BtnEdit")
        Assert.Equal(desc, b.Value(b.Name("txtDesc")))
        ' Only the description and the day change; the day goes from 25 to 26.
        b.Click(b.Name("BtnEdit"), Form(b, "txtDesc", desc & "x", "txtDay", "26"))
        b.Click(b.Name("ASPxButton2"))
        Assert.EndsWith("Download/Download.aspx?DA=" & da, b.Url)
        Assert.Equal("26", CStr(Db.Scalar("SELECT dd FROM " & table & " WHERE holno = @p0", no)))
        b.Get(Browser.Site & view)
        ClickOnRow(b, desc & "x", "BtnDelete")
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM " & table & " WHERE holno = @p0", no)))
        ' The browser returned holds the list page's answer to the confirmed delete, so callers
        ' can inspect what that page sent back.
        Return b
    End Function

    <Fact>
    Public Sub HolidayIsAddedEditedDeletedAndHandedToTheDownload()
        Dim b = AddEditDeleteHoliday("Holiday/HolidayTableView.aspx", "holiday", "txtTimeSet", "00", "Holiday")
        ' After the delete, the holiday list answers with a script that moves on to the download
        ' with DA=Holiday.
        Assert.Contains("window.location = '../Download/Download.aspx?DA=Holiday';", b.Html)
    End Sub

    <Fact>
    Public Sub AlarmHolidayIsAddedEditedAndDeleted()
        ' The alarm holiday takes a time zone instead of a time set. Its delete answer is not
        ' inspected here.
        AddEditDeleteHoliday("Alarm/AlarmHolidayView.aspx", "alarmholiday", "txtTimeZone", "01", "AlarmHoliday")
    End Sub

    ' ---- Alarm: alarms -----------------------------------------------------------------------

    <Fact>
    Public Sub AlarmParametersAndPointsAreAddedEditedAndDeleted()
        Dim tag = NewTag("AP")
        Dim unit = FreeUnit(30000, 39999)
        ' With alarm:=True the new controller can be picked on the alarm pages.
        AddController(tag, unit, alarm:=True)
        Try
            Dim b = LoggedIn("Alarm/AlarmParameterView.aspx")
            b.Click(b.Name("BtnAdd"))
            ' Posting the combo change as the event target makes the page fill the description
            ' from the controller row that AddController wrote.
            b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", b.Name("cboController")}, {b.Name("cboController"), tag}})
            Assert.Equal("Group test door", b.Value(b.Name("txtDesc")))
            ' Ticking card-and-PIN plus auto PIN is stored as alarm mode 12, as the next query
            ' shows.
            b.Click(b.Name("BtnEdit"), Form(b, "chkAlarmCardPIN", "on", "chkAlarmAutoPin", "on", "txtPin1", "1234", "cboTz1", "01", "txtDelayExit", "30"))
            Assert.Contains("window.location = '../Download/Download.aspx?DA=AOAP';", b.Html)
            ' substring takes the first four characters of the stored arming PIN, so the expected
            ' row reads "12|30|1234".
            Assert.Equal("12|30|1234", CStr(Db.Scalar("SELECT alarmmode || '|' || delayexit || '|' || substring(armingpinno, 1, 4) FROM alarmparameters WHERE controller = @p0", tag)))
            b.Get(Browser.Site & "Alarm/AlarmParameterView.aspx")
            b.Click(b.Name("BtnAdd"))
            b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", b.Name("cboController")}, {b.Name("cboController"), tag}})
            ' Saving a second set of parameters for the same controller is refused, and the
            ' message is checked next.
            b.Click(b.Name("BtnEdit"))
            Assert.Equal("This controller already has alarm parameters.", Text(b, "lblMessage"))
            b.Get(Browser.Site & "Alarm/AlarmParameterView.aspx")
            ClickOnRow(b, tag, "BtnEdit")
            Assert.Equal("1234", b.Value(b.Name("txtPin1")))
            ' Only the exit delay changes; the mode stays 12 and the delay becomes 45.
            b.Click(b.Name("BtnEdit"), Form(b, "txtDelayExit", "45"))
            Assert.Equal("12|45", CStr(Db.Scalar("SELECT alarmmode || '|' || delayexit FROM alarmparameters WHERE controller = @p0", tag)))

            ' A point on that controller: its unit and description come through the callback.
            b.Get(Browser.Site & "Alarm/AlarmPointView.aspx")
            b.Click(b.Name("BtnAdd"))
            ' The tag is both the callback parameter and the combo value. The panel answers with
            ' that controller's unit number, which must equal the unit AddController used.
            Callback(b, "ASPxCallbackPanel1", tag, Form(b, "cboController", tag))
            Assert.Equal(unit, b.Value(b.Name("txtUnitNo")))
            b.Click(b.Name("BtnEdit"), Form(b, "txtTagName", tag & "-P1", "txtTagDesc", "Window", "txtAlarmPointNo", "1", "chkActive", "on"))
            Assert.Contains("window.location = '../Download/Download.aspx?DA=AOAP';", b.Html)
            ' CASE turns the boolean active column into text, so the expected row reads
            ' "1|Input|True".
            Assert.Equal("1|Input|True", CStr(Db.Scalar("SELECT pointno || '|' || type || '|' || CASE WHEN active THEN 'True' ELSE 'False' END FROM alarmpoints WHERE tagname = @p0", tag & "-P1")))
            b.Get(Browser.Site & "Alarm/AlarmPointView.aspx")
            b.Click(b.Name("BtnAdd"))
            Callback(b, "ASPxCallbackPanel1", tag, Form(b, "cboController", tag))
            ' A second point reusing the same tag name is refused.
            b.Click(b.Name("BtnEdit"), Form(b, "txtTagName", tag & "-P1", "txtTagDesc", "dup"))
            Assert.Equal("This tag name or point number is already used.", Text(b, "lblMessage"))
            b.Get(Browser.Site & "Alarm/AlarmPointView.aspx")
            ClickOnRow(b, tag & "-P1", "BtnEdit")
            b.Click(b.Name("BtnEdit"), Form(b, "txtTagDesc", "Window 2"))
            Assert.Equal("Window 2", CStr(Db.Scalar("SELECT ""desc"" FROM alarmpoints WHERE tagname = @p0", tag & "-P1")))
            b.Get(Browser.Site & "Alarm/AlarmPointView.aspx")
            ClickOnRow(b, tag & "-P1", "BtnDelete")
            b.Click(b.Name("ASPxButton1"))
            Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM alarmpoints WHERE tagname = @p0", tag & "-P1")))

            ' Deleting the parameters also removes the controller's points.
            Db.Execute("INSERT INTO alarmpoints (controller, tagname, pointno) VALUES (@p0, @p1, '2')", tag, tag & "-P2")
            b.Get(Browser.Site & "Alarm/AlarmParameterView.aspx")
            ClickOnRow(b, tag, "BtnDelete")
            b.Click(b.Name("ASPxButton1"))
            Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM alarmparameters WHERE controller = @p0", tag)))
            Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM alarmpoints WHERE controller = @p0", tag)))
        Finally
            ' Cleanup runs even after a failed assertion. Points go first, then parameters, then
            ' the controller, and deleting rows that are already gone does nothing.
            Db.Execute("DELETE FROM alarmpoints WHERE controller = @p0", tag)
            Db.Execute("DELETE FROM alarmparameters WHERE controller = @p0", tag)
            Db.Execute("DELETE FROM controller WHERE tagname = @p0", tag)
        End Try
    End Sub

    <Fact>
    Public Sub AcknowledgedAlarmIsDeletedOnlyWithAValidLogin()
        Dim id = NewTag("AK")
        ' The id in the last column is the text the acknowledge list shows on the row that is
        ' deleted.
        Db.Execute("INSERT INTO table40 VALUES ('Door', 'Checked', '2024/01/02 10:00:00', '2024/01/02 10:05:00', 'admin', @p0)", id)
        Dim b = LoggedIn("Alarm/AlarmAcknowledgeList.aspx")
        ClickOnRow(b, id, "BtnDelete")
        Assert.True(PopupShown(b))
        ' An empty password is refused with its own message before any login check.
        b.Click(b.Name("ASPxButton1"), Form(b, "txtUserName", "admin", "txtPass", ""))
        Assert.Equal("Please enter your login password.", Text(b, "lblMsg"))
        b.Click(b.Name("ASPxButton1"), Form(b, "txtUserName", "admin", "txtPass", "wrong"))
        Assert.Equal("Invalid login. Please try again.", Text(b, "lblMsg"))
        ' After both refusals the acknowledged row must still be there.
        Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM table40 WHERE table40_06 = @p0", id)))
        ' Only a correct login for the user completes the delete.
        b.Click(b.Name("ASPxButton1"), Form(b, "txtUserName", "admin", "txtPass", "admin"))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM table40 WHERE table40_06 = @p0", id)))
    End Sub

    ' ---- Event: event configuration ----------------------------------------------------------

    <Fact>
    Public Sub EventConfigSavesColoursAndAlarmFlags()
        ' the seeded alarm Cz, red
        Dim code = "Cz", name = "Alarm (Cz)"
        ' The Finally block puts the seeded alarm back to red with its email flag NULL, so other
        ' runs start from the same state.
        Try
            Dim b = LoggedIn("Event/EventConfig.aspx")
            ' The field names come from the grid row showing "Alarm (Cz)", and the dropdown on
            ' that row must start out as Red.
            Dim colour = RowField(b, name, "ItemDropDown")
            Assert.Equal("Red", b.Value(colour))
            Dim f As New Dictionary(Of String, String) From {{colour, "Blue"}, {RowField(b, name, "ItemCheckBoxEmail"), "on"}}
            b.Click(b.Name("BtnEdit"), f)
            Assert.EndsWith("Main.aspx", b.Url)
            ' A NULL flag falls to the ELSE branch and reads as "False". So
            ' "Blue|False|True|False" shows the new colour with only the email flag set.
            Assert.Equal("Blue|False|True|False", CStr(Db.Scalar("SELECT trcode_02 || '|' || CASE WHEN trcode_03 THEN 'True' ELSE 'False' END || '|' || CASE WHEN trcode_04 THEN 'True' ELSE 'False' END || '|' || CASE WHEN trcode_05 THEN 'True' ELSE 'False' END FROM trcode WHERE code = @p0", code)))
        Finally
            Db.Execute("UPDATE trcode SET trcode_02 = 'Red', trcode_04 = NULL WHERE code = @p0", code)
        End Try
    End Sub

    ' ---- Group: access levels and groups -----------------------------------------------------

    <Fact>
    Public Sub AccessLevelIsSavedAndAnIdenticalLevelIsRefused()
        Dim tag = NewTag("GL")
        AddController(tag, FreeUnit(30000, 39999))
        ' Level 1 is drawn from 100 to 179 and level 2 from 181 to 254, so the two levels never
        ' share a number.
        Dim lvl1 = CStr(New Random().Next(100, 180)), lvl2 = CStr(New Random().Next(181, 255))
        Try
            Dim b = LoggedIn("Group/GroupAccessLevel.aspx")
            ' Posting the combo change loads the grid for that level before the controller row's
            ' fields are looked up.
            b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", b.Name("cboGroupNo")}, {b.Name("cboGroupNo"), lvl1}})
            Dim f As New Dictionary(Of String, String) From {{RowField(b, tag, "ItemCheckBox"), "on"}, {RowField(b, tag, "cboTimeZone"), "01"}, {b.Name("txtDesc"), "Level " & lvl1}}
            b.Click(b.Name("BtnEdit"), f)
            Assert.Contains("window.location = '../Download/DownloadStatus.aspx';", b.Html)
            ' Both redirect scripts are in the same answer: one to the download status page and
            ' one back to this level.
            Assert.Contains("window.location = 'GroupAccessLevel.aspx?AC=" & lvl1 & "';", b.Html)
            Assert.Equal(tag & "|01", CStr(Db.Scalar("SELECT accesscontrollertmp || '|' || tzno FROM accessnotmptbl WHERE accessnocarddbtmp = @p0", lvl1)))

            b.Get(Browser.Site & "Group/GroupAccessLevel.aspx")
            ' The second level ticks the same controller with the same zone, which the page treats
            ' as a duplicate of the first level.
            b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", b.Name("cboGroupNo")}, {b.Name("cboGroupNo"), lvl2}})
            f = New Dictionary(Of String, String) From {{RowField(b, tag, "ItemCheckBox"), "on"}, {RowField(b, tag, "cboTimeZone"), "01"}, {b.Name("txtDesc"), "Copy"}}
            b.Click(b.Name("BtnEdit"), f)
            Assert.Contains("Duplicated Access Level detected", b.Html)
            ' No rows for the second level means the refusal stored nothing.
            Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM accessnotmptbl WHERE accessnocarddbtmp = @p0", lvl2)))
        Finally
            ' Removing rows by controller tag clears the first level's rows however the test
            ' ended.
            Db.Execute("DELETE FROM accessnotmptbl WHERE accesscontrollertmp = @p0", tag)
            Db.Execute("DELETE FROM controller WHERE tagname = @p0", tag)
        End Try
    End Sub

    <Fact>
    Public Sub GroupCardAccessTakesTheTimeZoneEditedInTheGrid()
        Dim tag = NewTag("GC")
        AddController(tag, FreeUnit(30000, 39999))
        Dim lvl = CStr(New Random().Next(100, 255))
        Try
            Dim b = LoggedIn("Group/GroupCardAccess.aspx")
            b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", b.Name("cboGroupNo")}, {b.Name("cboGroupNo"), lvl}})
            Dim row = RowOf(b, tag)
            ' Confirmed without picking a zone, the editor keeps the row's own number.
            Callback(b, "DataGrid", "#EDIT:" & row)
            ' An update with no zone field posted only has to succeed; the zone actually saved is
            ' checked after the second edit.
            Callback(b, "DataGrid", "#UPDATE")
            Assert.Equal(200, b.Status)
            Callback(b, "DataGrid", "#EDIT:" & row)
            ' The zone editor posts the displayed text "01 - Free Access", and the table stores
            ' only "01".
            Callback(b, "DataGrid", "#UPDATE", New Dictionary(Of String, String) From {{b.Name("DataGrid$E$TZ"), "01 - Free Access"}})
            b.Click(b.Name("BtnEdit"), Form(b, "DataGrid$SEL", row, "txtDesc", "Level " & lvl))
            Assert.Contains("window.location = '../Download/Download.aspx?DA=AIAL';", b.Html)
            ' The row holds the zone from the grid edit together with the description from the
            ' save, for example "01|Level 150".
            Assert.Equal("01|Level " & lvl, CStr(Db.Scalar("SELECT tzno || '|' || accessnotmptbl_01 FROM accessnotmptbl WHERE accessnocarddbtmp = @p0 AND accesscontrollertmp = @p1", lvl, tag)))
        Finally
            Db.Execute("DELETE FROM accessnotmptbl WHERE accesscontrollertmp = @p0", tag)
            Db.Execute("DELETE FROM controller WHERE tagname = @p0", tag)
        End Try
    End Sub

    <Fact>
    Public Sub AntiPassbackGroupIsSavedAndHandedToTheDownload()
        Dim tag = NewTag("GA")
        AddController(tag, FreeUnit(30000, 39999))
        Try
            Dim b = LoggedIn("Group/GroupAP.aspx")
            ' Group 37 is both the callback parameter and the combo value, so the panel loads that
            ' group's grid.
            Callback(b, "ASPxCallbackPanel1", "37", Form(b, "cboGroupNo", "37"))
            b.Click(b.Name("BtnEdit"), Form(b, "DataGrid$SEL", RowOf(b, tag)))
            Assert.True(PopupShown(b))
            ' The controller started with '0', '0' and 0. Saving it into group 37 writes 37 to
            ' both group columns and sets antipbtz to 1.
            Assert.Equal("37|37|1", CStr(Db.Scalar("SELECT controller_03 || '|' || controller_07 || '|' || antipbtz FROM controller WHERE tagname = @p0", tag)))
            ' Confirming the popup hands over to the download with DA=DDP.
            b.Click(b.Name("BtnOk"))
            Assert.EndsWith("Download/Download.aspx?DA=DDP", b.Url)
        Finally
            Db.Execute("DELETE FROM controller WHERE tagname = @p0", tag)
        End Try
    End Sub

    <Fact>
    Public Sub AutoDeleteControllersAreSaved()
        Dim tag = NewTag("GD")
        AddController(tag, FreeUnit(30000, 39999))
        Dim before = CLng(Db.Scalar("SELECT count(*) FROM table42"))
        ' string_agg gives a comma list of the rows already in the table, or NULL when the table
        ' is empty. This is what the Finally block restores.
        Dim kept = Db.Scalar("SELECT string_agg(table42_01, ',') FROM table42")
        Try
            Dim b = LoggedIn("Group/GroupDeleteCard.aspx")
            b.Click(b.Name("BtnEdit"), Form(b, "DataGrid$SEL", RowOf(b, tag)))
            Assert.Contains("alert('Ok')", b.Html)
            ' After the save, the table holds only the selected controller, so the selection
            ' replaces the whole list.
            Assert.Equal(tag, CStr(Db.Scalar("SELECT string_agg(table42_01, ',') FROM table42")))
            b.Get(Browser.Site & "Group/GroupDeleteCard.aspx")
            ' After a reload, the saved controller's row comes back as the grid's selection.
            Assert.Equal(RowOf(b, tag), b.Value(b.Name("DataGrid$SEL")))
        Finally
            Db.Execute("DELETE FROM table42")
            If kept IsNot Nothing Then
                ' The earlier rows are written back one by one after the table is emptied. Nothing
                ' is written back when the table was empty before.
                For Each t In CStr(kept).Split(","c)
                    Db.Execute("INSERT INTO table42 (table42_01) VALUES (@p0)", t)
                Next
            End If
            Db.Execute("DELETE FROM controller WHERE tagname = @p0", tag)
        End Try
    End Sub

    <Fact>
    Public Sub CardTrackAssignsCardsToTheUserAndOpensTheLiveView()
        ' A 9 followed by nine random digits gives a ten-digit card number.
        Dim card = "9" & CStr(New Random().Next(100000000, 999999999))
        Db.Execute("INSERT INTO carddb (cardno, name) VALUES (@p0, 'Track Test')", card)
        Dim unit = FreeUnit(30000, 39999)
        Db.Execute("INSERT INTO tbltransactionlive (trdate, trtime, cardno, unitno, ""transaction"", trcode, trcontroller, trname, isacknowledged) VALUES ('2024/01/02', '08:00:00', @p0, @p1, 'Card In', 'CI', 'Door', 'Track Test', 'Y')", card, unit)
        Try
            Dim b = LoggedIn("Group/GroupCardTrack.aspx")
            ' Selecting the card and saving assigns it to the logged-in user, stored as "admin" in
            ' carddb_08.
            b.Click(b.Name("BtnEdit"), Form(b, "DataGrid$SEL", RowOf(b, card)))
            Assert.Equal("admin", CStr(Db.Scalar("SELECT carddb_08 FROM carddb WHERE cardno = @p0", card)))
            Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM carddb WHERE carddb_08 = 'Null'")))
            ' The view button answers with scripts that open two windows, and both pages are then
            ' loaded directly.
            b.Click(b.Name("btnView"), Form(b, "DataGrid$SEL", RowOf(b, card)))
            Assert.Contains("window.open('TransactionLive.aspx'", b.Html)
            Assert.Contains("window.open('CardUserInfo.aspx'", b.Html)
            b.Get(Browser.Site & "Group/TransactionLive.aspx")
            Assert.NotNull(RowOf(b, card))
            ' A grid callback renders the rows again, and the card must still be listed.
            Callback(b, "DataGrid", "")
            Assert.NotNull(RowOf(b, card))
            b.Click(b.Name("BtnCardDetail"), Form(b, "DataGrid$FR", RowOf(b, card)))
            Assert.Contains("window.open('CardUserInfo.aspx'", b.Html)
            b.Get(Browser.Site & "Group/CardUserInfo.aspx")
            ' The info page shows the card focused in the live view, with the name from its
            ' transaction row.
            Assert.Equal(card, Text(b, "lblCard"))
            Assert.Equal("Track Test", Text(b, "lblName"))
        Finally
            Db.Execute("DELETE FROM tbltransactionlive WHERE cardno = @p0", card)
            Db.Execute("DELETE FROM carddb WHERE cardno = @p0", card)
        End Try
    End Sub

    <Fact>
    Public Sub LiveViewDefaultsAreSavedAndViewed()
        Dim tag = NewTag("GT")
        AddController(tag, FreeUnit(30000, 39999))
        Try
            Dim b = LoggedIn("Group/GroupTransaction.aspx")
            ' The checkbox for the new controller is found by its label, and its name and value
            ' are posted as a ticked box.
            Dim item = ListItem(b, "chkboxController", tag)
            Dim f As New Dictionary(Of String, String) From {{item.Key, item.Value}}
            b.Click(b.Name("BtnEdit"), f)
            ' Saving sets controller_11 to "1", starting from the 'NULL' text AddController wrote.
            Assert.Equal("1", CStr(Db.Scalar("SELECT controller_11 FROM controller WHERE tagname = @p0", tag)))
            b.Get(Browser.Site & "Group/GroupTransaction.aspx")
            ' After a reload the box carries the same value, so the saved default is shown as
            ' ticked.
            Assert.Equal(item.Value, b.Value(item.Key))
            b.Click(b.Name("btnView"))
            Assert.Contains("window.open('TransactionLive.aspx'", b.Html)
            b.Get(Browser.Site & "Group/TransactionLive.aspx")
            Assert.Contains("Live Transactions", b.Html)
        Finally
            Db.Execute("DELETE FROM controller WHERE tagname = @p0", tag)
        End Try
    End Sub

    <Fact>
    Public Sub DoorMonitorShowsTheNewestCardsAndReloadsOnANewOne()
        Dim tag = NewTag("DM"), other = NewTag("DM")
        Dim unit = FreeUnit(30000, 39999)
        AddController(tag, unit)
        ' A door whose unit number is part of the selected one's is not ticked with it.
        AddController(other, unit.Substring(1))
        Dim card = "8" & CStr(New Random().Next(100000000, 999999999))
        ' InvariantCulture keeps the slashes literal, so the date matches the yyyy/MM/dd text
        ' stored in trdate on any machine.
        Dim today = DateTime.Now.ToString("yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture)
        ' The same insert is used twice: first for a card-in at 08:00 and later for a card-out at
        ' 09:00.
        Dim ins = "INSERT INTO tbltransactionlive (trdate, trtime, cardno, unitno, ""transaction"", trcode, trcontroller, trname, isacknowledged) VALUES (@p0, @p1, @p2, @p3, 'Card', @p4, @p5, 'Monitor Test', 'Y')"
        Db.Execute(ins, today, "08:00:00", card, unit, "CI", tag)
        Try
            Dim b = LoggedIn("Group/DoorMonitoring.aspx")
            Dim item = ListItem(b, "chkboxController", tag)
            Dim f As New Dictionary(Of String, String) From {{item.Key, item.Value}}
            ' Viewing puts the selected unit number, in quotes, into the monitor URL.
            b.Click(b.Name("btnView"), f)
            Assert.Contains("'" & unit & "'", b.Url)
            b.Get(Browser.Site & "Group/DoorMonitoring.aspx?DoorID='" & unit & "'")
            ' For unit 31234 the other door has unit 1234. Only the door whose quoted number is in
            ' the URL is among the form's fields, even though 1234 appears inside 31234.
            Assert.True(b.Fields().ContainsKey(ListItem(b, "chkboxController", tag).Key))
            Assert.False(b.Fields().ContainsKey(ListItem(b, "chkboxController", other).Key))
            ' The newest card is shown in the fourth slot of labels before the second transaction
            ' arrives.
            Assert.Equal(card, Text(b, "lblCard4"))
            Assert.Equal("Monitor Test", Text(b, "lblName4"))
            Db.Execute(ins, today, "09:00:00", card, unit, "CO", tag)
            Callback(b, "ASPxCallbackPanel1", "")
            ' After the panel callback, the timer callback answers with a script that reloads the
            ' monitor for the same doors once a new transaction has come in.
            Callback(b, "timer2", "")
            Assert.Contains("window.location = 'DoorMonitoring.aspx?DoorID=", b.Html)
            b.Get(Browser.Site & "Group/DoorMonitoring.aspx?DoorID='" & unit & "'")
            ' After the reload, the first slot shows the card again for its newer card-out.
            Assert.Equal(card, Text(b, "lblCard"))
        Finally
            ' Cleanup removes the transactions by unit and both controllers in one statement each.
            Db.Execute("DELETE FROM tbltransactionlive WHERE unitno = @p0", unit)
            Db.Execute("DELETE FROM controller WHERE tagname IN (@p0, @p1)", tag, other)
        End Try
    End Sub

    ' ---- Group: lifts and racks --------------------------------------------------------------

    <Theory>
    <InlineData("LiftAccessView", "liftaccess", "DLAC")>
    <InlineData("RackAccess", "rackaccess", "DRAC")>
    Public Sub LiftAndRackLevelsAreAddedEditedAndDeleted(view As String, table As String, da As String)
        Dim desc = NewTag("LR")
        Dim no = ""
        ' The first free number from "02" to "09" is used. The assertion below fails the test when
        ' all eight are taken.
        For d = 2 To 9
            If CLng(Db.Scalar("SELECT count(*) FROM " & table & " WHERE liftid = @p0", "0" & d)) = 0 Then no = "0" & d : Exit For
        Next
        Assert.NotEqual("", no)
        Dim b = LoggedIn("Group/" & view & ".aspx")
        b.Click(b.Name("BtnAdd"))
        ' from1 and to1 are stored as start01 and end01, so the row reads "1|5".
        b.Click(b.Name("BtnEdit"), Form(b, "txtTimeSetNo", no, "txtDesc", desc, "from1", "1", "to1", "5"))
        Assert.Contains("window.location = '../Download/Download.aspx?DA=" & da & "';", b.Html)
        Assert.Equal("1|5", CStr(Db.Scalar("SELECT start01 || '|' || end01 FROM " & table & " WHERE liftid = @p0", no)))
        b.Get(Browser.Site & "Group/" & view & ".aspx")
        b.Click(b.Name("BtnAdd"))
        ' "7" stands for "07": a number already there is refused however it is typed.
        b.Click(b.Name("BtnEdit"), Form(b, "txtTimeSetNo", CStr(CInt(no)), "txtDesc", "dup"))
        Assert.Contains("already exists", Text(b, "lblMessage"))
        b.Get(Browser.Site & "Group/" & view & ".aspx")
        ClickOnRow(b, desc, "BtnEdit")
        ' The editor opens with the saved end value 5, and only that value is changed to 6.
        Assert.Equal("5", b.Value(b.Name("to1")))
        b.Click(b.Name("BtnEdit"), Form(b, "to1", "6"))
        Assert.Equal("6", CStr(Db.Scalar("SELECT end01 FROM " & table & " WHERE liftid = @p0", no)))
        b.Get(Browser.Site & "Group/" & view & ".aspx")
        ClickOnRow(b, desc, "BtnDelete")
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM " & table & " WHERE liftid = @p0", no)))
    End Sub

    <Fact>
    Public Sub LiftGroupGetsItsControllersAndLevel()
        Dim tag = NewTag("LG")
        AddController(tag, FreeUnit(30000, 39999), lift:=True)
        ' The lift level number is free in liftaccess, and the level is written directly so the
        ' grid's dropdown can offer it.
        Dim no = FreeNo("liftaccess", "liftid")
        Db.Execute("INSERT INTO liftaccess (liftid, descr) VALUES (@p0, 'Lobby')", no)
        ' Format pads the group number to three digits, and the draw runs from 500 to 998.
        Dim grp = Format(New Random().Next(500, 999), "000")
        Try
            Dim b = LoggedIn("Group/MasterLiftAccess.aspx")
            b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", b.Name("cboGroupNo")}, {b.Name("cboGroupNo"), grp}})
            ' The controller row is ticked, its dropdown is set to the new level, and the
            ' description is given for the group.
            Dim f As New Dictionary(Of String, String) From {{RowField(b, tag, "ItemCheckBox"), "on"}, {RowField(b, tag, "ItemDropDown"), no}, {b.Name("txtDesc"), "Lobby group"}}
            b.Click(b.Name("BtnEdit"), f)
            Assert.Contains("window.location = '../Download/Download.aspx?DA=LiftAccess';", b.Html)
            ' The saved row is keyed by the controller tag and reads group|level|description, for
            ' example "512|42|Lobby group".
            Assert.Equal(grp & "|" & no & "|Lobby group", CStr(Db.Scalar("SELECT table18_02 || '|' || table18_03 || '|' || table18_05 FROM table18 WHERE table18_01 = @p0", tag)))
        Finally
            ' Cleanup removes the group row, then the level, then the controller, so the rows
            ' added for the test are gone even after a failed assertion.
            Db.Execute("DELETE FROM table18 WHERE table18_01 = @p0", tag)
            Db.Execute("DELETE FROM liftaccess WHERE liftid = @p0", no)
            Db.Execute("DELETE FROM controller WHERE tagname = @p0", tag)
        End Try
    End Sub
End Class
