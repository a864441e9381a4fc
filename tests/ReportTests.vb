' Time attendance (project TimeAttendance) and the reports (project Report with the App_Code report classes and the
' report procedures of database/schema.sql), driven through the site as a user reaches them after
' logging in. A report test puts its own rows in and checks they show in the report viewer.
Public Class ReportTests
    ''' <summary>
    ''' Random's instance methods are not thread-safe, so every use of this shared instance (here
    ''' and in Week) takes a lock on it.
    ''' </summary>
    Private Shared ReadOnly Rnd As New Random()

    Private Shared Function Unique() As String
        SyncLock Rnd
            ' Next(100000000, 999999999) gives a nine-digit number, and the ten-zero format pads
            ' it to ten digits: 123456789 becomes "0123456789". Callers rely on this length when
            ' they take Substring(4) and Substring(6).
            Return Format(Rnd.Next(100000000, 999999999), "0000000000")
        End SyncLock
    End Function

    ' The page's text without tags, as the viewer shows it.
    Private Shared Function Text(b As Browser) As String
        ' Script blocks are removed before the other tags, because their code would otherwise
        ' remain as text. Decoding runs last, so an encoded "&lt;" cannot be mistaken for a tag by
        ' the second regex.
        Return System.Net.WebUtility.HtmlDecode(Regex.Replace(Regex.Replace(b.Html, "<script.*?</script>", " ", RegexOptions.Singleline), "<[^>]+>", " "))
    End Function

    ' Focuses the grid row that shows the text (the grid's hidden focused-row field), paging the
    ' grid (a postback) until the row is on the page.
    Private Shared Function Focus(b As Browser, text As String) As Dictionary(Of String, String)
        ' The name returned here for the focused-row field is the key of the dictionary that the
        ' caller posts with its click.
        Dim uid = b.Name("DataGrid$FR")
        ' This drops the last three characters, the "$FR" suffix, which leaves the grid's own
        ' name. The paging postback names that as its __EVENTTARGET.
        uid = uid.Substring(0, uid.Length - 3)
        ' At most 200 pages are tried. On pass n, the current page is scanned first, and only if
        ' the row is missing is the pager argument "#PAGE:n" posted. A row on the third page is
        ' therefore found on pass 3, after two postbacks.
        For page = 1 To 200
            ' Only rows carrying a data-vi attribute are grid rows. Group 1 is that visible index,
            ' which is the value the focused-row field takes. Group 2 is the row's inner HTML,
            ' searched as plain text.
            For Each m As Match In Regex.Matches(b.Html, "<tr[^>]*data-vi=""(\d+)""[^>]*>(.*?)</tr>", RegexOptions.Singleline)
                If m.Groups(2).Value.Contains(text) Then Return New Dictionary(Of String, String) From {{b.Name("DataGrid$FR"), m.Groups(1).Value}}
            Next
            ' If the page offers no link with this page argument, the grid has no further page,
            ' and the loop ends with the throw below.
            If Not b.Html.Contains("#PAGE:" & page) Then Exit For
            b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", uid}, {"__EVENTARGUMENT", "#PAGE:" & page}})
        Next
        Throw New Xunit.Sdk.XunitException(text & " is not in the grid on " & b.Url)
    End Function

    ' A card on a weekly work time of its own (Mon-Fri 09:00-17:00, lunch 13:00-14:00, break
    ' 15:00-15:15 on Monday) with its own
    ' department; returns the department's ID.
    Private Shared Function AddWorker(cardNo As String, name As String) As Integer
        ' The work time is Mon-Fri 09:00-17:00 with 5-minute grace in and out, a 30-minute minimum
        ' overtime and Saturday and Sunday at 00:00. The Monday break times are given here only.
        ' The row's name repeats the card number, so it is unique per test.
        Dim sysId = CInt(Db.Scalar("INSERT INTO systemtbl (systemtbl_01, graceperiod_in, graceperiod_out, minot, overtime, timein_mon, timein_tue, timein_wed, timein_thr, timein_fri, timein_sat, timein_sun, timeout_mon, timeout_tue, timeout_wed, timeout_thr, timeout_fri, timeout_sat, timeout_sun, workday_mon, workday_tue, workday_wed, workday_thr, workday_fri, lunchout_mon, lunchout_tue, lunchout_wed, lunchout_thr, lunchout_fri, lunchin_mon, lunchin_tue, lunchin_wed, lunchin_thr, lunchin_fri, breakout_mon, breakin_mon) VALUES (@p0, 5, 5, 30, 1, '09:00', '09:00', '09:00', '09:00', '09:00', '00:00', '00:00', '17:00', '17:00', '17:00', '17:00', '17:00', '00:00', '00:00', true, true, true, true, true, '13:00', '13:00', '13:00', '13:00', '13:00', '14:00', '14:00', '14:00', '14:00', '14:00', '15:00', '15:15') RETURNING systemid", "WT " & cardNo))
        ' For a ten-digit card such as "0123456789", the department code is "D456789" (the last
        ' six digits).
        Dim deptId = CInt(Db.Scalar("INSERT INTO departmenttbl (departmentcode, departmentdescription) VALUES (@p0, @p1) RETURNING departmenid", "D" & cardNo.Substring(4), "Dept " & cardNo))
        ' The region is "S" plus the last four digits, as DailyInOut checks. carddb_13 tells which
        ' kind of ID employeesystemid holds: 'SYSTEM' with a systemtbl ID here, and 'DUTY' with a
        ' dutytable ID in the roster tests.
        Db.Execute("INSERT INTO carddb (cardno, name, region, accesslevel, departmentid_, employeesystemid, carddb_13) VALUES (@p0, @p1, @p2, '01', @p3, @p4, 'SYSTEM')", cardNo, name, "S" & cardNo.Substring(6), deptId, sysId)
        Return deptId
    End Function

    Private Shared Sub Punch(cardNo As String, day As String, time As String, code As String, door As String)
        ' trname is copied from carddb by a subquery, so the card row must exist before its
        ' punches or the name is left null. Days are written as yyyy/MM/dd, times as HH:mm:ss.
        Db.Execute("INSERT INTO tbltransaction (trdate, trtime, cardno, trcode, trcontroller, trname) VALUES (@p0, @p1, @p2, @p3, @p4, (SELECT name FROM carddb WHERE cardno = @p2))", day, time, cardNo, code, door)
    End Sub

    ' A Monday-to-Sunday week of its own for a card: Monday complete with 70 min overtime and a
    ' lunch and a break, Tuesday late, Wednesday absent, Thursday only a clock-in, Friday early out.
    Private Shared Function Week(cardNo As String) As Date
        Dim monday As Date
        SyncLock Rnd
            ' 1 January 2001 was a Monday, so adding whole weeks (0 to 999) always gives a Monday.
            ' The latest possible week starts about nineteen years later.
            monday = New Date(2001, 1, 1).AddDays(7 * Rnd.Next(0, 1000))
        End SyncLock
        ' This converts a day offset from Monday into the yyyy/MM/dd text that tbltransaction
        ' stores. The reports show the same day as yyyy-MM-dd, which is why the tests reformat it.
        Dim d = Function(n As Integer) Format(monday.AddDays(n), "yyyy/MM/dd")
        ' C0 is a clock-in and CI a clock-out. Monday runs 08:55 in, 13:00 out to lunch, 14:00
        ' back, and out at 18:10 through DoorB. That is 70 minutes past the 17:00 end, which gives
        ' reports 5 and 8 their "70" and "01:10".
        Punch(cardNo, d(0), "08:55:00", "C0", "DoorA") : Punch(cardNo, d(0), "13:00:00", "CI", "DoorA")
        Punch(cardNo, d(0), "14:00:00", "C0", "DoorA") : Punch(cardNo, d(0), "18:10:00", "CI", "DoorB")
        ' The break pair is inserted after the 18:10 clock-out, out of time order, so the reports
        ' must order punches by time rather than by insertion.
        Punch(cardNo, d(0), "15:00:00", "CI", "DoorA") : Punch(cardNo, d(0), "15:15:00", "C0", "DoorA")
        ' The Tuesday clock-in at 09:20 is 20 minutes after 09:00, beyond the 5-minute grace. This
        ' is the "00:20" of reports 13 and 24.
        Punch(cardNo, d(1), "09:20:00", "C0", "DoorA") : Punch(cardNo, d(1), "17:00:00", "CI", "DoorA")
        ' Wednesday (day 2) has no punch at all, which makes it the absent day of reports 6, 9 and
        ' 23.
        Punch(cardNo, d(3), "09:00:00", "C0", "DoorA")
        ' Leaving at 16:00 is one hour before the 17:00 end, which is report 24's "01:00" with
        ' FILO ticked.
        Punch(cardNo, d(4), "09:00:00", "C0", "DoorA") : Punch(cardNo, d(4), "16:00:00", "CI", "DoorA")
        Return monday
    End Function

    ' Opens a report from the time attendance filter page for one card and one week.
    Private Shared Function RunReport(no As String, cardNo As String, monday As Date, Optional filo As Boolean = False) As Browser
        Dim b = LoggedIn("Report/ReportFilter.aspx")
        ' The range runs from Monday to Saturday (AddDays(5)) in dd/MM/yyyy, so Sunday is never
        ' reported. Both card bounds are the one card, which keeps other tests' rows out.
        Dim v = Form(b, "cboReport", no, "cboDateFrom", Format(monday, "dd/MM/yyyy"), "cboDateTo", Format(monday.AddDays(5), "dd/MM/yyyy"), "txtCardFrom", cardNo, "txtCardTo", cardNo)
        ' A ticked checkbox is posted as "on" under its full name, the same way a browser sends
        ' it.
        If filo Then v(b.Name("chkFILO")) = "on"
        b.Click(b.Name("btnOk"), v)
        Assert.EndsWith("Report/Report.aspx", b.Url)
        Return b
    End Function

    ' ------------------------------------------------------------------- time attendance pages

    <Fact>
    Public Sub CompanyDetail_SavesTheProfileShownOnReports()
        Dim name = "Company " & Unique()
        Dim b = LoggedIn("TimeAttendance/CompanyDetail.aspx")
        ' The phone number is fixed, and only the unique company name is checked afterwards.
        b.Click(b.Name("BtnEdit"), Form(b, "txtCompany", name, "txtPhone", "555-0100"))
        Assert.EndsWith("Main.aspx", b.Url)
        ' The save keeps table41 at a single row, so the profile is overwritten rather than added
        ' to. This is why the count below must stay 1.
        Assert.Equal(name, CStr(Db.Scalar("SELECT table41_01 FROM table41")))
        Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM table41")))
        ' The time zone report's header carries the saved company name.
        b.Get("Report/TimeZoneReport.aspx")
        Assert.Contains(name, Text(b))
    End Sub

    ' A list page's add, edit and delete: Add, an empty name (the first field of added) refused with
    ' the page's message, the row saved with added, its description edited, then Delete on its row
    ' and OK. Returns what check reads from the row after the edit.
    Private Shared Function AddEditDelete(view As String, save As String, refused As String, table As String, key As String, check As String, ParamArray added() As String) As String
        Dim b = LoggedIn("TimeAttendance/" & view & ".aspx")
        b.Click(b.Name("BtnAdd"))
        ' added(0) is the name field. Posting it empty must keep the page open with the refusal
        ' message.
        b.Click(b.Name(save), Form(b, added(0), ""))
        Assert.Contains(refused, b.Html)
        ' added alternates field names and values, so added(1) is the name value. That value is
        ' later used both to find the row in the grid and as its key in the table.
        b.Click(b.Name(save), Form(b, added))
        Assert.EndsWith(view & ".aspx", b.Url)
        ' The edited description is always posted as txtDesc, whatever the page.
        b.Click(b.Name("BtnEdit"), Focus(b, added(1)))
        b.Click(b.Name(save), Form(b, "txtDesc", "edited"))
        Dim row = " FROM " & table & " WHERE " & key & " = @p0"
        ' The check is read between the edit and the delete, because the row is gone afterwards.
        Dim checked = CStr(Db.Scalar("SELECT " & check & row, added(1)))
        b.Click(b.Name("BtnDelete"), Focus(b, added(1)))
        ' ASPxButton1 is the confirmation's OK. Without it, the row stays.
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*)" & row, added(1))))
        Return checked
    End Function

    <Fact>
    Public Sub WorkTime_AddEditDelete_AndAnEmptyNameIsRefused()
        ' The expected text shows that txtWork1In and chkWorkDay1 are saved as Monday's timein_mon
        ' and workday_mon, and the edited description as systemtbl_02.
        Assert.Equal("08:30|true|edited", AddEditDelete("WorkTimeView", "btnOk", "Please specify the name", "systemtbl", "systemtbl_01", "timein_mon || '|' || workday_mon || '|' || systemtbl_02",
                                                       "txtWorkTimeName", "WT" & Unique(), "txtWork1In", "08:30", "txtWork1Out", "16:30", "chkWorkDay1", "on"))
    End Sub

    <Fact>
    Public Sub ShiftWorkTime_AddEditDelete()
        ' This page saves through BtnEdit, not a separate OK button.
        Assert.Equal("07:00|edited", AddEditDelete("ShiftWorkTime", "BtnEdit", "Please specify the name", "dutyworktime", "worktimename", "timein || '|' || worktimedesc",
                                                  "txtWorkTimeName", "SW" & Unique(), "txtTimeIn", "07:00", "txtTimeOut", "15:00"))
    End Sub

    <Fact>
    Public Sub ShiftOrganizer_SavesTheMonthlyRoster_AndTheReportFollowsIt()
        Dim duty = "Duty" & Unique()
        ' A 07:00-15:00 duty work time with no grace is inserted directly, so the roster can offer
        ' its ID in the day's drop-down.
        Dim wtId = CInt(Db.Scalar("INSERT INTO dutyworktime (worktimename, timein, timeout, graceperiod_in, graceperiod_out, minot) VALUES (@p0, '07:00', '15:00', 0, 0, 0) RETURNING worktimeid", duty & "WT"))
        Dim b = LoggedIn("TimeAttendance/ShiftOrganizer.aspx")
        b.Click(b.Name("BtnAdd"))
        ' 1 March 2026 is a Sunday, so day 2 of the browsed month shows as "02 (Monday)".
        b.Click(b.Name("btnBrowse"), Form(b, "cboYear", "2026", "cboMonth", "3"))
        Assert.Contains("02 (Monday)", b.Html)
        ' cboWT2 and chkWD2 belong to day 2. Only that day gets a work time and is ticked as a
        ' working day.
        b.Click(b.Name("btnSave"), Form(b, "txtWorkTimeName", duty, "cboWT2", CStr(wtId), "chkWD2", "on"))
        Assert.Contains("Record Successfull", b.Html)
        Dim dutyId = CInt(Db.Scalar("SELECT dutyid FROM dutytable WHERE name = @p0", duty))
        ' The schedule stores the month zero-padded ('03') but the day unpadded ('2'), and the
        ' query must match both forms exactly.
        Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM dutyschedule WHERE dutyid = @p0 AND ayear = '2026' AND amonth = '03' AND aday = '2' AND workday", dutyId)))
        ' a card on this duty is late on 2 March when it comes at 07:30
        Dim card = Unique()
        ' 'DUTY' makes employeesystemid hold the roster's dutyid, so the report takes this card's
        ' times from the roster just saved.
        Db.Execute("INSERT INTO carddb (cardno, name, employeesystemid, carddb_13) VALUES (@p0, @p1, @p2, 'DUTY')", card, "Duty " & card, dutyId)
        Punch(card, "2026/03/02", "07:30:00", "C0", "DoorA") : Punch(card, "2026/03/02", "15:00:00", "CI", "DoorA")
        ' Report 3 lists the clock-in that came after the start. With 0 grace, 07:30 against 07:00
        ' is late.
        Dim r = RunReport("3", card, New Date(2026, 3, 2))
        Assert.Contains("07:30:00", Text(r))
        b = LoggedIn("TimeAttendance/ShiftOrganizer.aspx")
        ' The roster row is found in the grid by the duty's unique name.
        b.Click(b.Name("BtnDelete"), Focus(b, duty))
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM dutytable WHERE dutyid = @p0", dutyId)))
    End Sub

    <Fact>
    Public Sub LateReason_AddEditDelete_AndAnEmptyCodeIsRefused()
        Assert.Equal("edited", AddEditDelete("LateReasonView", "BtnEdit", "Please enter the Late Reason code", "latereasontbl", "latereasoncode", "latereasondescription",
                                             "txtCode", "R" & Unique(), "txtDesc", "Bus late"))
    End Sub

    <Fact>
    Public Sub ManualEntry_AddDelete_AndTheEntryCompletesTheDay()
        Dim card = Unique()
        AddWorker(card, "Manual " & card)
        Dim monday = Week(card)
        Dim reason = CInt(Db.Scalar("INSERT INTO latereasontbl (latereasoncode, latereasondescription) VALUES (@p0, 'Forgot card') RETURNING latereasonid", "M" & card))
        Dim b = LoggedIn("TimeAttendance/ManualEntryView.aspx")
        b.Click(b.Name("BtnAdd"))
        ' Both card fields are posted empty, which must give the "select the User Card" refusal.
        b.Click(b.Name("BtnEdit"), Form(b, "cboCardName", "", "cboCardNo", ""))
        Assert.Contains("Please select the User Card", b.Html)
        ' The entry goes on Thursday (monday + 3) at 17:30 as a CI clock-out. The reason is the
        ' late reason ID inserted above.
        b.Click(b.Name("BtnEdit"), Form(b, "cboCardName", card, "cboCardNo", card, "cboDate", Format(monday.AddDays(3), "yyyy/MM/dd"), "StartHour", "17", "StartMinute", "30", "cboTransaction", "CI", "cboReason", CStr(reason), "txtRemark", "clock-out " & card))
        Assert.EndsWith("ManualEntryView.aspx", b.Url)
        ' Hour and minute are stored together as one HH:mm:ss time.
        Assert.Equal("17:30:00", CStr(Db.Scalar("SELECT trtime FROM manualentrytbl WHERE cardno = @p0", card)))
        ' the save cleared the mode: the edit page opened again goes to the start page
        b.Get(Browser.Site & "TimeAttendance/ManualEntryEdit.aspx")
        Assert.EndsWith("/Default.aspx", b.Url)
        ' Thursday had only a clock-in: with the manual clock-out it is complete
        Dim r = RunReport("1", card, monday)
        ' Reports print dates as yyyy-MM-dd, while the entry was posted as yyyy/MM/dd.
        Assert.Contains(Format(monday.AddDays(3), "yyyy-MM-dd"), Text(r))
        Assert.Contains("17:30:00", Text(r))
        b = LoggedIn("TimeAttendance/ManualEntryView.aspx")
        b.Click(b.Name("BtnDelete"), Focus(b, "clock-out " & card))
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM manualentrytbl WHERE cardno = @p0", card)))
    End Sub

    ' In Portuguese the page offers the codes of Table05 and lists the entry through Table05.
    <Fact>
    Public Sub ManualEntry_InPortuguese_OffersTheSeededCodesAndListsTheEntry()
        Dim card = Unique()
        AddWorker(card, "Manual " & card)
        Dim b = LoggedIn("TimeAttendance/ManualEntryView.aspx", language:="pt-BR")
        b.Click(b.Name("BtnAdd"))
        ' In pt-BR the transaction list holds the code CO with its "Entry" label.
        Assert.Contains("<option value=""CO"">Entry (CO)</option>", b.Html)
        ' Reason "2" is a seeded late reason, not one this test inserts. Its description, "Medical
        ' Leave", is what the list must show.
        b.Click(b.Name("BtnEdit"), Form(b, "cboCardName", card, "cboCardNo", card, "cboDate", "2024/03/05", "StartHour", "8", "StartMinute", "0", "cboTransaction", "CO", "cboReason", "2", "txtRemark", "entry " & card))
        Assert.EndsWith("ManualEntryView.aspx", b.Url)
        ' The transaction, reason and remark must appear in adjacent cells in that order, with
        ' only whitespace between them.
        Assert.Matches("Entry \(CO\)</td>\s*<td[^>]*>Medical Leave</td>\s*<td[^>]*>entry " & card, b.Html)
    End Sub

    ' ----------------------------------------------------------------------------- Report.aspx

    ' Each report of Report.aspx, on the first load and on the postback that rebuilds it from
    ' Session, shows the row its procedure computed for the card's week ({dN}: the week's day N).
    <Theory>
    <InlineData("1", False, "18:10:00")>
    <InlineData("1", True, "18:10:00")>
    <InlineData("2", False, "09:00:00")>
    <InlineData("2", True, "09:00:00")>
    <InlineData("3", False, "09:20:00")>
    <InlineData("3", True, "09:20:00")>
    <InlineData("4", False, "16:00:00")>
    <InlineData("4", True, "16:00:00")>
    <InlineData("5", False, "70")>
    <InlineData("5", True, "70")>
    <InlineData("6", False, "{d2}")>
    <InlineData("7", False, "Daily Lateness")>
    <InlineData("7", True, "Daily Early Out")>
    <InlineData("8", False, "01:10")>
    <InlineData("8", True, "01:10")>
    <InlineData("9", False, "Absent")>
    <InlineData("13", False, "00:20")>
    <InlineData("14", False, "15:15:00")>
    <InlineData("15", False, "{d1}")>
    <InlineData("16", False, "13:00:00")>
    <InlineData("16", True, "14:00:00")>
    <InlineData("17", False, "{d1}")>
    <InlineData("17", True, "{d4}")>
    <InlineData("20", False, "13:00:00")>
    <InlineData("21", False, "No Swipe")>
    <InlineData("22", False, "LI")>
    <InlineData("22", True, "EO")>
    <InlineData("23", False, "AB")>
    <InlineData("23", True, "AB")>
    <InlineData("24", False, "00:20")>
    <InlineData("24", True, "01:00")>
    <InlineData("244", False, "18:10:00")>
    <InlineData("244", True, "14:00:00")>
    Public Sub DailyReport_ShowsTheCardsWeek_OnLoadAndOnPostback(no As String, filo As Boolean, expected As String)
        Dim card = Unique()
        Dim name = "TA " & card
        AddWorker(card, name)
        Dim monday = Week(card)
        ' A placeholder such as {d2} becomes the Wednesday of this card's week in the report's
        ' yyyy-MM-dd form. Expected values without a placeholder pass through unchanged.
        For n = 0 To 6
            expected = expected.Replace("{d" & n & "}", Format(monday.AddDays(n), "yyyy-MM-dd"))
        Next
        Dim b = RunReport(no, card, monday, filo)
        Dim first = Text(b)
        Assert.DoesNotContain("Server Error", b.Html)
        ' Reports 20 and 21 identify the person by name, and the others by card number.
        Assert.Contains(If(no = "20" OrElse no = "21", name, card), first)
        Assert.Contains(expected, first)
        ' An empty postback must rebuild the same report from Session with no filter posted again.
        b.Post(New Dictionary(Of String, String))
        Assert.Contains(expected, Text(b))
    End Sub

    ' Report 20 names a person on the first row also when the first punch is a clock-out (CI).
    <Fact>
    Public Sub DailyInOut_NamesAPersonWhoseFirstPunchIsAClockOut()
        Dim card = Unique()
        Dim name = "TA " & card
        AddWorker(card, name)
        Dim monday = Week(card)
        ' An extra CI at 07:00 comes before Monday's 08:55 clock-in, so the day's earliest punch
        ' is a clock-out.
        Punch(card, Format(monday, "yyyy/MM/dd"), "07:00:00", "CI", "DoorA")
        Dim t = Text(RunReport("20", card, monday))
        Assert.Contains(name, t)
        ' The region is "S" and the last four digits of the card, as AddWorker stores it.
        Assert.Contains("S" & card.Substring(6), t)
    End Sub

    ' Report 21 takes each day's defined times from the card's roster: a day the roster leaves
    ' out has none, not those of the day before.
    <Fact>
    Public Sub DailyInOutSummary_GivesADayOffTheRosterNoDefinedTimes()
        Dim card = Unique()
        Dim dutyId = CInt(Db.Scalar("INSERT INTO dutytable (name) VALUES (@p0) RETURNING dutyid", "Duty" & card))
        Dim wtId = CInt(Db.Scalar("INSERT INTO dutyworktime (worktimename, timein, timeout, graceperiod_in, graceperiod_out, minot) VALUES (@p0, '06:47', '15:13', 0, 0, 0) RETURNING worktimeid", "WT" & card))
        ' Only 2 March has a schedule row, so 3 March is a day the roster leaves out.
        Db.Execute("INSERT INTO dutyschedule (dutyid, ayear, amonth, aday, dutyworktime, workday) VALUES (@p0, '2026', '03', '2', @p1, true)", dutyId, wtId)
        Db.Execute("INSERT INTO carddb (cardno, name, employeesystemid, carddb_13) VALUES (@p0, @p1, @p2, 'DUTY')", card, "Duty " & card, dutyId)
        ' Both days get a clock-in, so both days appear in the report.
        Punch(card, "2026/03/02", "07:00:00", "C0", "DoorA") : Punch(card, "2026/03/03", "07:00:00", "C0", "DoorA")
        Dim t = Text(RunReport("21", card, New Date(2026, 3, 2)))
        Assert.Contains("Duty " & card, t)
        ' 06:47 must appear exactly once, for 2 March only. A second match would mean 3 March
        ' carried over the times of the day before.
        Assert.Single(Regex.Matches(t, "06:47"))
    End Sub

    <Fact>
    Public Sub ReportFilter_RefusesAnEmptyDate()
        Dim b = LoggedIn("Report/ReportFilter.aspx")
        ' Only the start date is emptied. The posted form keeps its other values.
        b.Click(b.Name("btnOk"), Form(b, "cboDateFrom", ""))
        Assert.EndsWith("ReportFilter.aspx", b.Url)
        Assert.Contains("Please choose the date range", b.Html)
    End Sub

    ' AuditTrial.aspx sets the AUDIT Session keys (rReportType, rReportNo 50, ADSQL) and opens
    ' Report/Report.aspx in a new window.
    <Fact>
    Public Sub AuditReport_FromTheAuditTrail()
        Dim user = "au" & Unique()
        Db.Execute("INSERT INTO tblaudittrial (adate, aworkstation, auserid, amodule, aformname, aaction) VALUES (now(), 'ws', @p0, 'Time Attendance', 'f', 'report test')", user)
        Dim b = LoggedIn("AuditTrial.aspx")
        ' OK with no filter posted must still bring up the audit row.
        b.Click(b.Name("btnOk"))
        ' The response only opens the report window, so the report URL appears in its HTML.
        Assert.Contains("Report/Report.aspx", b.Html)
        ' The Session keys set by the audit page are already in place, so fetching Report.aspx
        ' directly shows the audit report.
        b.Get("Report/Report.aspx")
        Assert.Contains(user, Text(b))
        ' The postback must rebuild the audit report from those same Session keys.
        b.Post(New Dictionary(Of String, String))
        Assert.Contains(user, Text(b))
    End Sub

    ' ----------------------------------------------------------------------- report pages

    <Fact>
    Public Sub AlarmReport_ShowsTodaysAcknowledgedAlarm()
        Dim remark = "alarm " & Unique()
        Db.Execute("INSERT INTO table40 (table40_01, table40_02, table40_03, table40_04, table40_05, table40_06) VALUES ('DoorA', @p0, to_char(now(), 'YYYY/MM/DD'), to_char(now(), 'YYYY-MM-DD HH24:MI:SS'), 'admin', '0')", remark)
        ' an alarm of tomorrow is not in today's report
        Dim tomorrow = "alarm " & Unique()
        ' Tomorrow's date, in the same two formats, must be filtered out by the page.
        Db.Execute("INSERT INTO table40 (table40_01, table40_02, table40_03, table40_04, table40_05, table40_06) VALUES ('DoorA', @p0, to_char(now() + interval '1 day', 'YYYY/MM/DD'), to_char(now() + interval '1 day', 'YYYY-MM-DD HH24:MI:SS'), 'admin', '0')", tomorrow)
        Dim b = LoggedIn("Report/AlarmReport.aspx")
        ' The page has already been fetched, so the extra row is removed before the assertions
        ' without changing what was loaded.
        Db.Execute("DELETE FROM table40 WHERE table40_02 = @p0", tomorrow)
        Assert.Contains(remark, Text(b))
        Assert.DoesNotContain(tomorrow, Text(b))
    End Sub

    <Fact>
    Public Sub ControllerReport_ShowsTheDoorsOfAnAccessLevel()
        Dim tag = "C" & Unique()
        Db.Execute("INSERT INTO controller (tagname, unitno, ""desc"", opentime, releasetime) VALUES (@p0, '0099', 'report door', 5, 5)", tag)
        ' This links the door to access level 07 with time zone 01, and the report lists the door
        ' under that level.
        Db.Execute("INSERT INTO accessnotmptbl (accesscontrollertmp, accessnocarddbtmp, tzno) VALUES (@p0, '07', '01')", tag)
        Dim b = LoggedIn("Report/ControllerReport.aspx")
        Assert.Contains(tag, Text(b))
    End Sub

    <Fact>
    Public Sub DoorAccessAuditReport_ListsTheCardsOfADoor_AndExportsThem()
        Dim card = Unique()
        Dim tag = "A" & card
        Db.Execute("INSERT INTO controller (tagname, unitno) VALUES (@p0, '0098')", tag)
        Db.Execute("INSERT INTO accessnotmptbl (accesscontrollertmp, accessnocarddbtmp, tzno) VALUES (@p0, '42', '01')", tag)
        ' The card shares level 42 with the door, which is how it reaches the door's list.
        Db.Execute("INSERT INTO carddb (cardno, name, accesslevel) VALUES (@p0, @p1, '42')", card, "Audit " & card)
        Dim b = LoggedIn("Report/DoorAccessAuditReport.aspx")
        b.Click(b.Name("ASPxButton1"), Form(b, "cboController", tag))
        Assert.Contains(card, Text(b))
        ' "%PDF" is the header every PDF file starts with, so the export returns the file itself
        ' instead of a page.
        b.Click(b.Name("btnExpPdf"), Form(b, "cboController", tag))
        Assert.StartsWith("%PDF", b.Html)
    End Sub

    <Fact>
    Public Sub RGroupCard_ShowsTheCardsOfAnAccessLevelRange()
        Dim card = Unique()
        Db.Execute("INSERT INTO carddb (cardno, name, accesslevel) VALUES (@p0, @p1, '77')", card, "Group " & card)
        Dim b = LoggedIn("Report/RGroupCard.aspx")
        ' chk1 turns on the access level range, here just level 77.
        b.Click(b.Name("btnOk"), Form(b, "chk1", "on", "cboFrom", "77", "cboTo", "77"))
        Assert.Contains(card, Text(b))
        ' A range that leaves out 77 must drop the card.
        b.Click(b.Name("btnOk"), Form(b, "chk1", "on", "cboFrom", "78", "cboTo", "79"))
        Assert.DoesNotContain(card, Text(b))
    End Sub

    <Fact>
    Public Sub TempCardReport_ShowsTodaysTemporaryCard()
        Dim card = Unique()
        ' The card's temporary card runs from now to tomorrow, so it counts as today's.
        Db.Execute("INSERT INTO tbltempcard (oricardno, tempcardno, registerdate, expirydate, staffname, staffdepartment) VALUES (@p0, '0000000001', now(), now() + interval '1 day', @p1, 'X')", card, "Temp " & card)
        Dim b = LoggedIn("Report/TempCardReport.aspx")
        Assert.Contains(card, Text(b))
        ' the department filter holds for the returned cards too
        Dim dept = Db.Scalar("INSERT INTO departmenttbl (departmentcode, departmentdescription) VALUES (@p0, @p1) RETURNING departmenid", "T" & card, "Temp dept " & card)
        ' staffdepartment holds the department's description, yet the filter below posts the
        ' department's ID. The report has to match the one against the other.
        Db.Execute("UPDATE tbltempcard SET staffdepartment = @p0 WHERE oricardno = @p1", "Temp dept " & card, card)
        Dim old = Unique()
        Db.Execute("INSERT INTO tbltempcardhistory (oricardno, tempcardno, registerdate, expirydate, staffname, staffdepartment) VALUES (@p0, '0000000002', now(), now(), @p1, 'X')", old, "Old " & old)
        b.Get(Browser.Site & "Report/TempCardReport.aspx")
        ' chk2 turns on the department filter.
        b.Click(b.Name("btnOk"), Form(b, "chk2", "on", "cboDepartment", CStr(dept)))
        Assert.Contains(card, Text(b))
        ' The history row's department 'X' is outside the chosen department, so it must not
        ' appear.
        Assert.DoesNotContain(old, Text(b))
    End Sub

    <Fact>
    Public Sub ServiceReport_ShowsTheLastLocationOfACard()
        Dim card = Unique()
        ' The card range is the single card, so only its last location is listed.
        Db.Execute("INSERT INTO carddb (cardno, name, lastlocation, lastuse, status) VALUES (@p0, @p1, 'Lobby', now(), true)", card, "Service " & card)
        Dim b = LoggedIn("Report/ServiceReport.aspx")
        b.Click(b.Name("btnOk"), Form(b, "chk1", "on", "cboStartCard", card, "cboEndCard", card))
        Assert.Contains("Lobby", Text(b))
        Assert.Contains(card, Text(b))
    End Sub

    <Fact>
    Public Sub TimeZoneReport_ShowsATimeZone()
        Dim desc = "TZ " & Unique()
        ' Time zone 88 is set to '01' from Monday to Friday and '00' at the weekend.
        Db.Execute("INSERT INTO timezone (tzno, descr, mon, tue, wed, thu, fri, sat, sun) VALUES ('88', @p0, '01', '01', '01', '01', '01', '00', '00')", desc)
        Dim b = LoggedIn("Report/TimeZoneReport.aspx")
        Assert.Contains(desc, Text(b))
    End Sub

    <Fact>
    Public Sub Badges_GiveAPdf()
        Dim card = Unique()
        Db.Execute("INSERT INTO carddb (cardno, name, region) VALUES (@p0, @p1, 'S1')", card, "Badge " & card)
        ' TID selects the badge template, and BID the card.
        Dim b = LoggedIn("BadgePrint.aspx?BID=" & card & "&TID=1")
        Assert.StartsWith("%PDF", b.Html)
        ' The name is looked for in the PDF's raw bytes, so it has to be written there as plain
        ' text.
        Assert.Contains("Badge " & card, b.Html)
        ' BadgePrinting with BID V1 must also answer with a PDF.
        b.Get("BadgePrinting.aspx?BID=V1")
        Assert.StartsWith("%PDF", b.Html)
    End Sub

    <Fact>
    Public Sub FirstInLastOut_NamesTheChosenDepartmentInItsHeader()
        Dim card = Unique()
        Dim dept = AddWorker(card, "TA " & card)
        Dim monday = Week(card)
        Dim b = LoggedIn("Report/ReportFilter.aspx")
        ' RunReport posts no department, so report 22 is requested here with the new department's
        ' ID added.
        b.Click(b.Name("btnOk"), Form(b, "cboReport", "22", "cboDateFrom", Format(monday, "dd/MM/yyyy"), "cboDateTo", Format(monday.AddDays(5), "dd/MM/yyyy"), "txtCardFrom", card, "txtCardTo", card, "cboDepartment", CStr(dept)))
        Assert.Matches("DEPARTMENT\s*:\s*Dept " & card, Text(b))
    End Sub
End Class
