' Doors and controllers, fingerprint devices, departments, I/O points, reader bits, LCD messages and
' the controllers' alarm parameters and points (projects Door, Department, IO, Hardware and Alarm), driven through
' the site as a user reaches them after logging in.
' Controllers are put in the database directly (Db.Execute).
Public Class DoorTests

    ' Focuses (and ticks) the row of the text, then clicks the button.
    Private Shared Sub ClickOnRow(b As Browser, text As String, button As String, Optional tick As Boolean = False)
        ' RowOf finds the grid row that shows the text, and the NotNull check stops the test there
        ' if it is missing, before a click is posted with no row focused.
        Dim row = RowOf(b, text)
        Assert.NotNull(row)
        ' The focused-row field carries the row, so the button acts on it. When tick is set, the
        ' selection field gets the same row; the fingerprint delete relies on this before Delete
        ' is pressed.
        Dim f = Form(b, "DataGrid$FR", row)
        If tick Then f(b.Name("DataGrid$SEL")) = row
        b.Click(b.Name(button), f)
    End Sub

    Private Shared Function Text(b As Browser, id As String) As String
        ' The element's id only has to end in "_" plus the server id, so the content-page prefix
        ' can be anything. The text is taken up to the first "<", so a label such as
        ' id="..._lblNote">Please enter the tag name.< gives that sentence. With no match,
        ' Groups(1).Value is "", so the function returns "" and never Nothing.
        Dim m = Regex.Match(b.Html, "id=""[^""]*_" & id & """[^>]*>([^<]*)<")
        ' Decoding turns entities such as &#39; back into characters, so messages compare as plain
        ' text.
        Return Net.WebUtility.HtmlDecode(m.Groups(1).Value)
    End Function

    ' A controller row as EditController.aspx writes it, on door id 1 (outside the count the Add
    ' buttons check); unit numbers 5000-9999 are left to tests.
    Private Shared Function AddController(tag As String, Optional alarm As Boolean = False, Optional flag15 As String = "0") As String
        ' The unit number comes from the 5000-9999 range named above and is returned as text, so
        ' callers can find table01 by it or post it as a number already taken.
        Dim unit = FreeUnit(5000, 9999)
        ' Only the tag, the unit, alarmmode (@p2) and controller_15 (@p3) vary. The rest is fixed,
        ' including opentime 5 and releasetime 3, which the edit test's audit text ("From 5 to 8")
        ' and its release-time check depend on.
        Db.Execute("INSERT INTO controller (tagname, workstation, ""desc"", unitno, controller_01, controller_02, controller_09, controller_10, autopin, cardpinmode, cardlockout, buzzer, controller_12, reportmode, gtmode, rcmode, alarmmode, controller_08, liftmode, dualcardmode, dualcardintz, dualcardouttz, rackoutputcontrol, rackid, status, cardpinintz, cardpinouttz, reltz, antipbtz, pushbuttontz, opentime, releasetime, controller_07, unitpinno, unitpinnotz, entrycam, entrycam1, entrycam2, exitcam, exitcam1, exitcam2, controllertype, controller_03, controller_04, controller_05, controller_15) " &
                   "VALUES (@p0, '127.0.0.1', 'Test door', @p1, '127.0.0.1', '1', '00.11.22.33.44.55', 'T2.35', false, false, false, true, 0, 0, false, false, @p2, false, false, false, '00', '00', 0, 0, true, '00', '00', '00', '00', '01', 5, 3, '0', '0000000000000000000000000000000000000000', '01010101010101010101', 'Null', 'Null', 'Null', 'Null', 'Null', 'Null', 'Card Access', '0', '0', '0', @p3)", tag, unit, alarm, flag15)
        Return unit
    End Function

    ' ---- Door: doors and controllers --------------------------------------------------------

    <Fact>
    Public Sub ControllerListShowsControllersAndExportsThem()
        ' NewTag gives each run its own tag, so the export can be checked by searching for it.
        Dim tag = NewTag("L")
        AddController(tag)
        Dim b = LoggedIn("Door/MainDoor.aspx")
        Assert.NotNull(RowOf(b, tag))
        ' The export response replaces b.Html with the spreadsheet markup, so the list page is
        ' fetched again to have a form to post the PDF button from.
        b.Click(b.Name("buttonExpXls"))
        Assert.Contains("<th>Tag Name</th>", b.Html)
        Assert.Contains(tag, b.Html)
        b.Get(Browser.Site & "Door/MainDoor.aspx")
        b.Click(b.Name("ButtonExpPdf"))
        ' "%PDF" is the header every PDF file starts with.
        Assert.StartsWith("%PDF", b.Html)
    End Sub

    <Fact>
    Public Sub AddingControllersIsCappedByTheLicensedCount()
        ' Without a licence the count is the code's default of 10 controllers on door id 0.
        Dim b = LoggedIn("Door/MainDoor.aspx")
        ' Only rows on door id 0 count toward the cap; AddController's rows sit on door id 1 and
        ' leave this count alone.
        Dim have = CLng(Db.Scalar("SELECT count(*) FROM controller WHERE controller_02 = '0'"))
        ' Below the cap, the two Add buttons go to the scan page and the manual edit page. At or
        ' over it, this part is skipped, because those pages would not open.
        If have < 10 Then
            b.Click(b.Name("buttonAdd"))
            Assert.EndsWith("Door/DetectDoor.aspx", b.Url)
            b.Get(Browser.Site & "Door/MainDoor.aspx")
            b.Click(b.Name("buttonManualAdd"))
            Assert.EndsWith("Door/EditController.aspx", b.Url)
        End If
        Dim prefix = NewTag("C")
        Try
            ' The loop fills the count up to exactly 10: with have = 7 it inserts i = 7, 8 and 9,
            ' three rows. With have at 10 or more, the loop runs zero times.
            For i = have To 9
                ' The prefix plus the index keeps each tag unique, and the LIKE in the cleanup
                ' matches all of them.
                Db.Execute("INSERT INTO controller (tagname, controller_02) VALUES (@p0, '0')", prefix & i)
            Next
            b.Get(Browser.Site & "Door/MainDoor.aspx")
            b.Click(b.Name("buttonAdd"))
            ' At the cap, Add leaves the browser on MainDoor and answers with a script alert
            ' instead of navigating.
            Assert.EndsWith("Door/MainDoor.aspx", b.Url)
            Assert.Contains("alert('The system already reach the Max unit of Controller.')", b.Html)
            ' The alert response is still MainDoor with its form, so the manual Add button can be
            ' posted straight from it.
            b.Click(b.Name("buttonManualAdd"))
            Assert.Contains("alert('The system already reach the Max unit of Controller.')", b.Html)
        Finally
            ' The cleanup runs in Finally, so the count drops back below the cap for later tests
            ' even when an assertion fails; the prefix limits it to this test's rows.
            Db.Execute("DELETE FROM controller WHERE tagname LIKE @p0", prefix & "%")
        End Try
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheTickedControllers()
        Dim tag = NewTag("D")
        AddController(tag)
        Dim b = LoggedIn("Door/MainDoor.aspx")
        ' Confirming with an empty selection must be refused with a message and must delete
        ' nothing.
        b.Click(b.Name("ASPxButton1"), Form(b, "DataGrid$SEL", ""))
        Assert.Equal("No controller selected.", Text(b, "lblError"))
        ' Delete only opens the confirm popup; the row is removed when ASPxButton1 is posted with
        ' that row in the selection field.
        ClickOnRow(b, tag, "buttonDelete")
        Assert.True(PopupShown(b))
        b.Click(b.Name("ASPxButton1"), Form(b, "DataGrid$SEL", RowOf(b, tag)))
        Assert.EndsWith("Door/MainDoor.aspx", b.Url)
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM controller WHERE tagname = @p0", tag)))
        ' The tag is unique to this run, so exactly one audit row means this delete wrote one
        ' entry.
        Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM tblaudittrial WHERE aaction = @p0", "Delete Door : " & tag)))
    End Sub

    <Fact>
    Public Sub ManualAddSavesTheControllerAndOffersTheDownload()
        Dim tag = NewTag("M")
        Dim b = LoggedIn("Door/MainDoor.aspx")
        ' Once the licensed count is reached, manual Add would be refused, so this test returns
        ' early.
        Dim have = CLng(Db.Scalar("SELECT count(*) FROM controller WHERE controller_02 = '0'"))
        If have >= 10 Then Return ' the licensed count is reached: covered by the cap test
        b.Click(b.Name("buttonManualAdd"))
        ' An empty tag name is refused before anything is written.
        b.Click(b.Name("BtnSave"), Form(b, "TxtTagName", "", "txtIP", "127.0.0.1"))
        Assert.Equal("Please enter the tag name.", Text(b, "lblNote"))
        ' A unit number that another controller has is refused.
        Dim taken = AddController(NewTag("U"))
        ' The unit number the page proposes is read first, so that the valid save below can post
        ' it once the taken number has been refused.
        Dim unitNo = b.Value(b.Name("txtUnitNo"))
        ' Val and CStr turn the returned unit text into its plain number before it goes into
        ' txtUnitNo.
        b.Click(b.Name("BtnSave"), Form(b, "TxtTagName", tag, "txtIP", "127.0.0.1", "txtUnitNo", CStr(Val(taken)), "txtPin1", "1234"))
        Assert.Equal("This unit number is already used by another controller.", Text(b, "lblNote"))
        ' The refused save must write no row under the new tag.
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM controller WHERE tagname = @p0", tag)))
        b.Click(b.Name("BtnSave"), Form(b, "TxtTagName", tag, "txtIP", "127.0.0.1", "txtUnitNo", unitNo, "txtDescription", "Manual door", "txtOpenTime", "6", "txtReleaseTime", "2", "txtPin1", "1234"))
        ' A successful manual add does not go back to the list: its script sends the user to the
        ' download page with DA=DDP.
        Assert.Contains("window.location = '../Download/Download.aspx?DA=DDP'", b.Html)
        Try
            Assert.Equal("Manual door", CStr(Db.Scalar("SELECT ""desc"" FROM controller WHERE tagname = @p0", tag)))
            Assert.Equal(6, CInt(Db.Scalar("SELECT opentime FROM controller WHERE tagname = @p0", tag)))
            ' The stored PIN field may hold more than the four digits entered, so only its start
            ' is compared.
            Assert.StartsWith("1234", CStr(Db.Scalar("SELECT unitpinno FROM controller WHERE tagname = @p0", tag)))
            Dim unit = CStr(Db.Scalar("SELECT unitno FROM controller WHERE tagname = @p0", tag))
            ' Saving also writes a table01 row, keyed by unit number, that holds the controller's
            ' IP in table01_02.
            Assert.Equal("127.0.0.1", CStr(Db.Scalar("SELECT table01_02 FROM table01 WHERE table01_01 = @p0", unit)))
            Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM tblaudittrial WHERE aaction = @p0", "Add New Door : " & tag)))
        Finally
            Db.Execute("DELETE FROM controller WHERE tagname = @p0", tag)
        End Try
    End Sub

    <Fact>
    Public Sub EditControllerUpdatesItAndAuditsTheChanges()
        Dim tag = NewTag("E")
        Dim unit = AddController(tag)
        Dim b = LoggedIn("Door/MainDoor.aspx")
        ' Edit opens EditController with the focused row's values loaded, which the tag-name check
        ' confirms.
        ClickOnRow(b, tag, "buttonEdit")
        Assert.EndsWith("Door/EditController.aspx", b.Url)
        Assert.Equal(tag, b.Value(b.Name("TxtTagName")))
        ' A release time of 9 is more than the stored open time of 5, so the save is refused.
        b.Click(b.Name("BtnSave"), Form(b, "txtReleaseTime", "9"))
        Assert.Contains("Door Release time cannot greater than Door Open Time", b.Html)
        ' With release 3 and open 8 the rule holds, and the save sends the user back to the list.
        b.Click(b.Name("BtnSave"), Form(b, "txtReleaseTime", "3", "txtOpenTime", "8", "txtDescription", "Edited door"))
        Assert.Contains("window.location = 'MainDoor.aspx'", b.Html)
        Assert.Equal("Edited door", CStr(Db.Scalar("SELECT ""desc"" FROM controller WHERE tagname = @p0", tag)))
        Assert.Equal(8, CInt(Db.Scalar("SELECT opentime FROM controller WHERE tagname = @p0", tag)))
        ' Editing keeps one table01 row for the unit rather than adding a second.
        Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM table01 WHERE table01_01 = @p0", unit)))
        ' The audit entry names the old value 5 written by AddController and the new value 8.
        Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM tblaudittrial WHERE aaction = @p0", "Edit Door : (" & tag & ") Open Time Controller Changed From 5 to 8")))
    End Sub

    <Fact>
    Public Sub NetworkParametersAreSentAndReadBack()
        Dim tag = NewTag("N")
        AddController(tag)
        ' Next(2, 255) excludes its upper bound, so the last octet runs from 2 to 254.
        Dim ip = "127.0.0." & New Random().Next(2, 255)
        Dim b = LoggedIn("Door/MainDoor.aspx")
        ClickOnRow(b, tag, "buttonEdit")
        Try
            ' An empty device name is refused before any parameters are sent.
            b.Click(b.Name("btnUpdateNetworkConfig"), Form(b, "txtNDeviceName", ""))
            Assert.Equal("Invalid Device Name .", Text(b, "lblNote"))
            b.Click(b.Name("btnUpdateNetworkConfig"), Form(b, "txtNIP", ip, "txtNMac", "00.11.22.33.44.66", "txtNDeviceName", "T2.35", "txtNGateway", "127.0.0.1", "txtNSubNet", "255.255.255.0", "txtNDestIp", "127.0.0.1", "txtNDestTCP", "1008", "txtNSrcUDP", "2003", "txtNInfoDestPort", "0"))
            Assert.Contains("alert('Network parameter successfull updated.')", b.Html)
            ' After a successful send, tblglobalutility_15 must be back at "0"; the Finally forces
            ' it there again either way.
            Assert.Equal("0", CStr(Db.Scalar("SELECT tblglobalutility_15 FROM tblglobalutility")))
            ' The re-read asks the controller at the new address for what it was sent.
            b.Click(b.Name("btnRefreshNetworkConfig"), Form(b, "txtNDeviceName", "", "txtNMac", ""))
            Assert.Equal("T2.35", b.Value(b.Name("txtNDeviceName")))
            Assert.Equal("00.11.22.33.44.66", b.Value(b.Name("txtNMac")))
            Assert.Equal("1008", b.Value(b.Name("txtNDestTCP")))
        Finally
            Db.Execute("DELETE FROM controller WHERE tagname = @p0", tag)
            Db.Execute("UPDATE tblglobalutility SET tblglobalutility_15 = '0'")
        End Try
    End Sub

    <Fact>
    Public Sub DetectionListsTheControllersAndAddsOne()
        Dim tag = NewTag("A")
        Dim b = LoggedIn("Door/MainDoor.aspx")
        ' At the licensed count, Add would not reach the scan page, so the test stops here.
        If CLng(Db.Scalar("SELECT count(*) FROM controller WHERE controller_02 = '0'")) >= 10 Then Return
        b.Click(b.Name("buttonAdd"))
        Assert.EndsWith("Door/DetectDoor.aspx", b.Url)
        ' The scan page carries the ASP.NET AJAX timer script whose tick the next post imitates.
        Assert.Contains("Sys.UI._Timer", b.Html)
        Try
            ' The timer's tick runs the broadcast scan: the controller on this machine answers.
            b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", "ctl00$ContentPlaceMain$Timer1"}, {"__EVENTARGUMENT", ""}})
            ' The whole label must match, with any number of controllers found.
            Assert.Matches("^\d+ controller\(s\) found\.$", Text(b, "lblNote"))
            Assert.Equal("0", CStr(Db.Scalar("SELECT tblglobalutility_15 FROM tblglobalutility")))
            ' The answer from the loopback address is the row that is added.
            Dim row = RowOf(b, "127.0.0.1")
            ' Adding from the scan carries the found IP into the edit page.
            b.Click(b.Name("btnAdd"), Form(b, "DataGrid$FR", row))
            Assert.EndsWith("Door/EditController.aspx", b.Url)
            Assert.Equal("127.0.0.1", b.Value(b.Name("txtIP")))
            b.Click(b.Name("BtnSave"), Form(b, "TxtTagName", tag, "txtOpenTime", "6", "txtReleaseTime", "2"))
            ' A controller saved from the scan is stored on door id 0, the door the cap counts.
            Assert.Equal("0", CStr(Db.Scalar("SELECT controller_02 FROM controller WHERE tagname = @p0 AND controller_01 = '127.0.0.1'", tag)))
        Finally
            Db.Execute("DELETE FROM controller WHERE tagname = @p0", tag)
            Db.Execute("UPDATE tblglobalutility SET tblglobalutility_15 = '0'")
        End Try
    End Sub

    <Fact>
    Public Sub TransactionPointerIsReset()
        Dim tag = NewTag("P")
        AddController(tag)
        Dim b = LoggedIn("Door/MainDoor.aspx")
        Try
            ClickOnRow(b, tag, "buttonPointer")
            Assert.EndsWith("Door/DoorPointer.aspx", b.Url)
            Assert.Equal(tag, b.Value(b.Name("txtController")))
            ' The new pointer value 12 appears in the confirmation alert and in the audit text.
            b.Click(b.Name("BtnSave"), Form(b, "txtPointer", "12"))
            Assert.Contains("alert('Transaction pointer reset at " & tag & "');", b.Html)
            Assert.Equal("0", CStr(Db.Scalar("SELECT tblglobalutility_15 FROM tblglobalutility")))
            ' The audit text must match exactly, including the two spaces before "(12)".
            Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM tblaudittrial WHERE aaction = @p0", "Reset Door Pointer at : " & tag & "  (12)")))
        Finally
            Db.Execute("DELETE FROM controller WHERE tagname = @p0", tag)
        End Try
    End Sub

    <Fact>
    Public Sub FingerprintDevicesAreAddedEditedExportedAndDeleted()
        Dim name = NewTag("F")
        Dim ip = "10.6." & New Random().Next(0, 255) & "." & New Random().Next(1, 254)
        Dim b = LoggedIn("Door/FingerprintDevice.aspx")
        b.Click(b.Name("buttonAdd"))
        Assert.EndsWith("Door/FingerprintDeviceEdit.aspx", b.Url)
        ' A new device starts with port 4370 filled in.
        Assert.Equal("4370", b.Value(b.Name("txtDevicePort")))
        b.Click(b.Name("BtnSave"), Form(b, "txtDeviceName", "", "txtDeviceIP", ip))
        Assert.Equal("Please enter the Device Name !", Text(b, "lblMessage"))
        b.Click(b.Name("BtnSave"), Form(b, "txtDeviceName", name, "txtDeviceIP", ip))
        Assert.EndsWith("Door/FingerprintDevice.aspx", b.Url)
        ' The device row is keyed by name in table43_01, with the port in table43_03.
        Assert.Equal("4370", CStr(Db.Scalar("SELECT table43_03 FROM table43 WHERE table43_01 = @p0", name)))
        ClickOnRow(b, name, "buttonEdit")
        Assert.Equal(ip, b.Value(b.Name("txtDeviceIP")))
        ' Only the port is changed; the row is then found by its IP in table43_02.
        b.Click(b.Name("BtnSave"), Form(b, "txtDevicePort", "4371"))
        Assert.Equal("4371", CStr(Db.Scalar("SELECT table43_03 FROM table43 WHERE table43_02 = @p0", ip)))
        b.Click(b.Name("buttonExpXls"))
        Assert.Contains(ip, b.Html)
        ' The export replaced the page, so the list is fetched again before the row can be
        ' focused.
        b.Get(Browser.Site & "Door/FingerprintDevice.aspx")
        ClickOnRow(b, name, "buttonDelete", tick:=True)
        b.Click(b.Name("ASPxButton1"), Form(b, "DataGrid$SEL", RowOf(b, name)))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM table43 WHERE table43_02 = @p0", ip)))
        ' The delete audit entry names the device by IP, not by name.
        Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM tblaudittrial WHERE aaction = @p0", "Delete Device : " & ip)))
    End Sub

    <Fact>
    Public Sub SupremaDevicesAreCappedByTheLicenceAndUseTerminalIds()
        Dim name = NewTag("S")
        Dim ip = "10.7." & New Random().Next(0, 255) & "." & New Random().Next(1, 254)
        ' The row is written directly, so it exists before the page loads; it carries the '3' that
        ' the edit page must show as terminal id.
        Db.Execute("INSERT INTO table43 (table43_01, table43_02, table43_03, table43_04, table43_05, table43_06) VALUES (@p0, @p1, '1471', '', '1', '3')", name, ip)
        ' The current table39_35 value is kept so the Finally can restore it.
        Dim before = CStr(Db.Scalar("SELECT table39_35 FROM table39"))
        Db.Execute("UPDATE table39 SET table39_35 = 'SUPREMA'")
        Try
            Dim b = LoggedIn("Door/FingerprintDevice.aspx")
            b.Click(b.Name("buttonAdd"))
            Assert.EndsWith("Door/FingerprintDevice.aspx", b.Url)
            ' In this mode, with this row present, Add is refused with an alert and the browser
            ' stays on the list.
            Assert.Contains("alert('The system already reach the Max unit of Fingerprint Controller.')", b.Html)
            ClickOnRow(b, name, "buttonEdit")
            Assert.Equal("3", b.Value(b.Name("txtTerminalID")))
            ' The edit page in this mode shows no model combo.
            Assert.DoesNotContain("cboModel", b.Html)
        Finally
            ' Restoring the mode and removing the row in Finally keeps other fingerprint tests in
            ' the default mode.
            Db.Execute("UPDATE table39 SET table39_35 = @p0", before)
            Db.Execute("DELETE FROM table43 WHERE table43_02 = @p0", ip)
        End Try
    End Sub

    ' ---- Department: departments -----------------------------------------------------------

    <Fact>
    Public Sub DepartmentsAreAddedEditedAndDeleted()
        Dim code = NewTag("G")
        Dim b = LoggedIn("Department/DepartmentView.aspx")
        b.Click(b.Name("BtnAdd"))
        ' An empty department code is refused even when a description is given.
        b.Click(b.Name("BtnEdit"), Form(b, "txtCode", "", "txtDesc", "x"))
        Assert.Equal("Please enter the department code.", Text(b, "lblMessage"))
        ' The apostrophe checks that the description round-trips through the save and the database
        ' unchanged.
        b.Click(b.Name("BtnEdit"), Form(b, "txtCode", code, "txtDesc", "Dept's desc"))
        Assert.EndsWith("Department/DepartmentView.aspx", b.Url)
        Assert.Equal("Dept's desc", CStr(Db.Scalar("SELECT departmentdescription FROM departmenttbl WHERE departmentcode = @p0", code)))
        ClickOnRow(b, code, "BtnEdit")
        Assert.Equal(code, b.Value(b.Name("txtCode")))
        ' Only the description changes; the code stays the key the checks query by.
        b.Click(b.Name("BtnEdit"), Form(b, "txtDesc", "Renamed"))
        Assert.Equal("Renamed", CStr(Db.Scalar("SELECT departmentdescription FROM departmenttbl WHERE departmentcode = @p0", code)))
        ClickOnRow(b, code, "BtnDelete")
        Assert.True(PopupShown(b))
        ' The department confirm is posted with no selection field; the row focused before Delete
        ' is the one removed.
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM departmenttbl WHERE departmentcode = @p0", code)))
        Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM tblaudittrial WHERE aaction = @p0", "Delete Department : " & code)))
    End Sub

    <Fact>
    Public Sub TransactionCodesShowTheirDecimalCodeAndExport()
        ' the seeded codes D0 and C+, each described by itself
        Dim b = LoggedIn("Department/Department_TrCode.aspx")
        ' Each row shows three adjacent cells: code, decimal value and description. Whitespace is
        ' allowed between cells, and the "+" is escaped for the regex.
        Assert.Matches("<td[^>]*>D0</td>\s*<td[^>]*>208</td>\s*<td[^>]*>D0</td>", b.Html)
        Assert.Matches("<td[^>]*>C\+</td>\s*<td[^>]*>43</td>\s*<td[^>]*>C\+</td>", b.Html)
        b.Click(b.Name("buttonExpXls"))
        ' The export writes the same cells with no attributes or whitespace between them.
        Assert.Contains("<td>D0</td><td>208</td><td>D0</td>", b.Html)
    End Sub

    ' ---- IO: I/O ---------------------------------------------------------------------------

    ' Opens the I/O page on the controller, chosen in the combo as its client script does (a callback).
    Private Shared Function IOPage(page As String, value As String) As Browser
        Dim b = LoggedIn(page)
        ' The post names the callback panel as event target and carries the combo value, as the
        ' client script does when a controller is chosen.
        b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", "ctl00$ContentPlaceMain$ASPxRoundPanel1$ASPxCallbackPanel1"}, {"__EVENTARGUMENT", ""}, {b.Name("cboController"), value}})
        ' Reading the combo back confirms that the page accepted the controller.
        Assert.Equal(value, b.Value(b.Name("cboController")))
        Return b
    End Function

    ' The name of a field in the grid row of the point (the row's second cell). The page selects the
    ' points with no ORDER BY, so the database may give them in any order.
    Private Shared Function PointField(b As Browser, point As Integer, field As String) As String
        ' The pattern needs "<td>" plus digits, then a cell holding exactly the point number, so
        ' point 1 does not match "<td>10</td>". It then scans lazily, without crossing "</tr>", to
        ' the first name ending in "$" plus the field. Singleline lets "." cross newlines. If
        ' nothing matches, the result is "".
        Return Regex.Match(b.Html, "<td>\d+</td><td>" & point & "</td>(?:(?!</tr>).)*?name=""([^""]+\$" & field & ")""", RegexOptions.Singleline).Groups(1).Value
    End Function

    <Fact>
    Public Sub InputPointsAreSeededConfiguredAndHandedToTheDownload()
        Dim tag = NewTag("I")
        AddController(tag, alarm:=True)
        ' Opening the page for this controller is what writes its 32 input rows.
        Dim b = IOPage("IO/IOInputConfig.aspx", tag)
        Assert.Equal(32L, CLng(Db.Scalar("SELECT count(*) FROM tblioinput WHERE tagname = @p0", tag)))
        Dim names = b.Fields().Keys.Where(Function(k) k.EndsWith("txtInputName")).ToList()
        Assert.Equal(32, names.Count)
        ' Only two fields are given; PointField finds them by point number, since the grid order
        ' is not fixed.
        b.Click(b.Name("BtnEdit"), New Dictionary(Of String, String) From {{PointField(b, 1, "txtInputName"), "Front sensor"}, {PointField(b, 1, "cboInputType"), "5"}})
        Assert.True(PopupShown(b))
        Assert.Equal("Front sensor", CStr(Db.Scalar("SELECT inputname FROM tblioinput WHERE tagname = @p0 AND inputpoint = 1", tag)))
        Assert.Equal("5", CStr(Db.Scalar("SELECT inputtype FROM tblioinput WHERE tagname = @p0 AND inputpoint = 1", tag)))
        ' Cancel reloads the points as stored; the type stays chosen.
        b.Click(b.Name("ASPxButton3"))
        ' The row is found by the stored name, wherever it now sits in the grid.
        Dim row = Regex.Match(b.Html, "<tr[^>]*>(?:(?!</tr>).)*value=""Front sensor""(?:(?!</tr>).)*</tr>", RegexOptions.Singleline).Value
        Assert.Matches("<option selected=""selected"" value=""5"">", row)
        ' Saving again and then pressing ASPxButton2 hands the points to the download page.
        b.Click(b.Name("BtnEdit"))
        b.Click(b.Name("ASPxButton2"))
        Assert.Contains("Download/Download.aspx?DA=IOInputConfig", b.Url)
    End Sub

    <Fact>
    Public Sub SpanishUsersSeeTheInputPageInSpanish()
        Dim b As New Browser()
        b.Get(Browser.Site & "Login.aspx")
        ' The language is chosen on the login page by posting the combo's auto-postback before
        ' logging in.
        b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", b.Name("cboLanguage")}, {"__EVENTARGUMENT", ""}, {b.Name("cboLanguage"), "es-ES"}})
        b.Click(b.Name("btnLogin"), Form(b, "txtUserName", "admin", "txtPass", "admin"))
        b.Get(Browser.Site & "IO/IOInputConfig.aspx")
        Assert.Contains("Punto de Entrada", b.Html)
        ' The Spanish word must appear, and the Portuguese spelling must not.
        Assert.DoesNotContain("Ponto de Entrada", b.Html)
    End Sub

    <Fact>
    Public Sub OutputPointsAre32Or64AsTheControllerSays()
        Dim tag32 = NewTag("O")
        Dim tag64 = NewTag("O")
        ' The controller with "1" in controller_15 gets 32 output points; the alarm controller
        ' with "0" gets 64.
        AddController(tag32, flag15:="1")
        AddController(tag64, alarm:=True, flag15:="0")
        ' The combo value is the tag followed by the controller_15 value passed to AddController.
        Dim b = IOPage("IO/IOOutputConfig.aspx", tag32 & "1")
        Assert.Equal(32L, CLng(Db.Scalar("SELECT count(*) FROM tbliooutput WHERE tagname = @p0", tag32)))
        ' Switching the combo through the same callback seeds the second controller's points.
        b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", "ctl00$ContentPlaceMain$ASPxRoundPanel1$ASPxCallbackPanel1"}, {"__EVENTARGUMENT", ""}, {b.Name("cboController"), tag64 & "0"}})
        Assert.Equal(64L, CLng(Db.Scalar("SELECT count(*) FROM tbliooutput WHERE tagname = @p0", tag64)))
        Dim names = b.Fields().Keys.Where(Function(k) k.EndsWith("txtOutputName")).ToList()
        Assert.Equal(64, names.Count)
        ' Point 2 is renamed on the 64-point controller, found by its row whatever the order.
        b.Click(b.Name("BtnEdit"), New Dictionary(Of String, String) From {{PointField(b, 2, "txtOutputName"), "Siren"}})
        Assert.True(PopupShown(b))
        Assert.Equal("Siren", CStr(Db.Scalar("SELECT outputname FROM tbliooutput WHERE tagname = @p0 AND outputpoint = 2", tag64)))
        b.Click(b.Name("ASPxButton2"))
        Assert.Contains("Download/Download.aspx?DA=IOOutputConfig", b.Url)
    End Sub

    <Fact>
    Public Sub OutputTypesAreAddedEditedAndDeleted()
        ' Clearing id 96 first lets the add pass the duplicate check even if an earlier run left
        ' the type behind.
        Db.Execute("DELETE FROM tbliooutputtype WHERE outputtypeid = '96'")
        Dim b = LoggedIn("IO/OutputTypeView.aspx")
        b.Click(b.Name("BtnAdd"))
        b.Click(b.Name("BtnEdit"), Form(b, "txtTimeSetNo", "96", "txtDesc", "Test type", "cboOutputType", "1", "OnTimerSec", "5"))
        Assert.True(PopupShown(b))
        Assert.Equal(5, CInt(Db.Scalar("SELECT ontimersec FROM tbliooutputtype WHERE outputtypeid = '96'")))
        b.Click(b.Name("ASPxButton2"))
        Assert.Contains("Download/Download.aspx?DA=IOOutputType", b.Url)
        b.Get(Browser.Site & "IO/OutputTypeView.aspx")
        b.Click(b.Name("BtnAdd"))
        ' A second add with id 96 hits the duplicate check.
        b.Click(b.Name("BtnEdit"), Form(b, "txtTimeSetNo", "96"))
        Assert.Contains("This Output Type no already exist", Text(b, "lblMessage"))
        b.Get(Browser.Site & "IO/OutputTypeView.aspx")
        ClickOnRow(b, "96", "BtnEdit")
        Assert.Equal("Test type", b.Value(b.Name("txtDesc")))
        ' OffTimerSec changes along with the description, and the save shows the popup again.
        b.Click(b.Name("BtnEdit"), Form(b, "txtDesc", "Edited type", "OffTimerSec", "9"))
        Assert.True(PopupShown(b))
        Assert.Equal("Edited type", CStr(Db.Scalar("SELECT description FROM tbliooutputtype WHERE outputtypeid = '96'")))
        ' ASPxButton3 closes the popup before the row is focused for Delete.
        b.Click(b.Name("ASPxButton3"))
        ClickOnRow(b, "96", "BtnDelete")
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM tbliooutputtype WHERE outputtypeid = '96'")))
    End Sub

    <Fact>
    Public Sub OutputTriggerGroupsAreAddedEditedAndDeleted()
        ' Group 97 is cleared first for the same reason as type 96.
        Db.Execute("DELETE FROM tbliooutputgroup WHERE groupno = '97'")
        Dim b = LoggedIn("IO/OutputTriggerView.aspx")
        b.Click(b.Name("BtnAdd"))
        b.Click(b.Name("BtnEdit"), Form(b, "txtTimeSetNo", "97", "txtDesc", "Test group", "ASPxCheckBox3", "on", "ASPxCheckBox64", "on"))
        Assert.True(PopupShown(b))
        ' Only the boxes that were posted are set: p3 and p64 true, p4 false.
        Assert.True(CBool(Db.Scalar("SELECT p3 AND p64 AND NOT p4 FROM tbliooutputgroup WHERE groupno = '97'")))
        b.Click(b.Name("ASPxButton3"))
        b.Click(b.Name("BtnAdd"))
        b.Click(b.Name("BtnEdit"), Form(b, "txtTimeSetNo", "97"))
        Assert.Contains("This Trigger Output Group already exist!", Text(b, "lblMessage"))
        b.Get(Browser.Site & "IO/OutputTriggerView.aspx")
        ClickOnRow(b, "97", "BtnEdit")
        Assert.Equal("Test group", b.Value(b.Name("txtDesc")))
        b.Click(b.Name("BtnEdit"), Form(b, "ASPxCheckBox4", "on"))
        ' Ticking box 4 on edit keeps box 3 as loaded from the row.
        Assert.True(CBool(Db.Scalar("SELECT p3 AND p4 FROM tbliooutputgroup WHERE groupno = '97'")))
        b.Click(b.Name("ASPxButton2"))
        Assert.Contains("Download/Download.aspx?DA=IOOutputTriggerGroup", b.Url)
        b.Get(Browser.Site & "IO/OutputTriggerView.aspx")
        ClickOnRow(b, "97", "BtnDelete")
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM tbliooutputgroup WHERE groupno = '97'")))
    End Sub

    ' ---- Hardware: reader bits and LCD -----------------------------------------------------

    <Fact>
    Public Sub ReaderModeFillsItsBitsAndGoesToTheDownload()
        Dim b = LoggedIn("Hardware/HardwarePara.aspx")
        ' Before the mode changes, txt6 shows 26.
        Assert.Equal("26", b.Value(b.Name("txt6")))
        b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", b.Name("cboMode")}, {"__EVENTARGUMENT", ""}, {b.Name("cboMode"), "5"}})
        ' Choosing mode 5 through its auto-postback refills the bit fields: txt6 becomes 42 and
        ' txt9 becomes 24.
        Assert.Equal("42", b.Value(b.Name("txt6")))
        Assert.Equal("24", b.Value(b.Name("txt9")))
        b.Click(b.Name("Button1"))
        Assert.Contains("Download/Download.aspx?DA=DHP", b.Url)
    End Sub

    <Fact>
    Public Sub LcdMessagesAreSavedAndHandedToTheDownload()
        ' The first save inserts the row with the time, here in Portuguese (day first); the next one updates it.
        Db.Execute("DELETE FROM tbllcdmessage")
        Dim b = LoggedIn("Hardware/LCD.aspx", language:="pt-BR")
        b.Click(b.Name("BtnSave"), Form(b, "txtLCD1", "First", "txtLCD3", ""))
        Assert.True(PopupShown(b))
        ' The window allows five minutes before now and one after, so clock differences between
        ' the database and the test do not fail the check.
        Assert.InRange(CDate(Db.Scalar("SELECT expireddate FROM tbllcdmessage")), Now.AddMinutes(-5), Now.AddMinutes(1))
        ' NewTag makes the line unique to the run.
        Dim line = NewTag("Hello ")
        b.Get(Browser.Site & "Hardware/LCD.aspx")
        b.Click(b.Name("BtnSave"), Form(b, "txtLCD1", line, "txtLCD3", ""))
        Assert.True(PopupShown(b))
        Assert.Equal(line, CStr(Db.Scalar("SELECT message1 FROM tbllcdmessage")))
        ' After two saves there is still a single row, so the second save updated it.
        Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM tbllcdmessage")))
        b.Click(b.Name("ASPxButton2"))
        Assert.Contains("Download/Download.aspx?DA=DLCD", b.Url)
        b.Get(Browser.Site & "Hardware/LCD.aspx")
        ' Reopening the page shows the stored line.
        Assert.Equal(line, b.Value(b.Name("txtLCD1")))
    End Sub

    <Fact>
    Public Sub UsersWithoutTheRightAreSentToTheAccessPage()
        Dim id = NewTag("u")
        ' The password is the id itself, and the role is "Door Test Operator".
        Db.Execute("INSERT INTO systemuser (userid, passwd, role, rolelevel, systemuser_01, systemuser_02, systemuser_03, systemuser_04, systemuser_05, systemuser_06) VALUES (@p0, @p0, 'Door Test Operator', '00', 'FALSE', 'FALSE', 'FALSE', 'FALSE', '', '0')", id)
        Dim b = LoggedIn("Hardware/LCD.aspx", id, id)
        Assert.EndsWith("/SystemAccessInfo.aspx", b.Url)
        b.Get(Browser.Site & "Hardware/HardwarePara.aspx")
        Assert.EndsWith("/SystemAccessInfo.aspx", b.Url)
        b.Get(Browser.Site & "Door/MainDoor.aspx")
        ' The delete button on MainDoor also redirects this user to the access page.
        b.Click(b.Name("buttonDelete"))
        Assert.EndsWith("/SystemAccessInfo.aspx", b.Url)
    End Sub

    ' Each door controller button stops at the access page, with a controller row focused.
    <Fact>
    Public Sub DoorControllerButtonsStopAUserWithoutTheRight()
        Dim tag = NewTag("R")
        AddController(tag)
        Dim id = NewTag("u")
        Db.Execute("INSERT INTO systemuser (userid, passwd, role, rolelevel, systemuser_01, systemuser_02, systemuser_03, systemuser_04, systemuser_05, systemuser_06) VALUES (@p0, @p0, 'Door Test Operator', '00', 'FALSE', 'FALSE', 'FALSE', 'FALSE', '', '0')", id)
        Dim b = LoggedIn("Door/MainDoor.aspx", id, id)
        Try
            ' Each redirect leaves the list page, so MainDoor is fetched again before every
            ' button.
            For Each button In {"buttonAdd", "buttonAddExt", "buttonManualAdd", "buttonPointer", "buttonEdit", "buttonDelete"}
                b.Get(Browser.Site & "Door/MainDoor.aspx")
                ClickOnRow(b, tag, button)
                Assert.EndsWith("/SystemAccessInfo.aspx", b.Url)
            Next
        Finally
            Db.Execute("DELETE FROM controller WHERE tagname = @p0", tag)
        End Try
    End Sub

    ' ---- Alarm: alarm parameters and points -------------------------------------------------

    <Fact>
    Public Sub AlarmPointMovedToAControllerWhoseNumberIsTakenIsRefused()
        Dim a = NewTag("AP"), c = NewTag("AP")
        For Each t In {a, c}
            AddController(t, alarm:=True)
            ' The zero strings are 40 and 20 characters, the lengths AddController uses for
            ' unitpinno and unitpinnotz.
            Db.Execute("INSERT INTO alarmparameters (controller, alarmmode, armingpinno, armingpinnotz) VALUES (@p0, 1, @p1, @p2)", t, New String("0"c, 40), New String("0"c, 20))
            ' Each controller gets point 1, named after its tag with "-P1".
            Db.Execute("INSERT INTO alarmpoints (controller, tagname, pointno, active, active24hours, activelow, triggeroutput) VALUES (@p0, @p1, '1', true, false, false, false)", t, t & "-P1")
        Next
        Try
            Dim b = LoggedIn("Alarm/AlarmPointView.aspx")
            ClickOnRow(b, a & "-P1", "BtnEdit")
            ' Moving a's point 1 to c would duplicate c's point 1, so the save is refused.
            b.Click(b.Name("BtnEdit"), Form(b, "cboController", c))
            Assert.Equal("This tag name or point number is already used.", Text(b, "lblMessage"))
            ' c still holds only its own point.
            Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM alarmpoints WHERE controller = @p0", c)))
        Finally
            ' Points and parameters are removed before their controller.
            For Each t In {a, c}
                Db.Execute("DELETE FROM alarmpoints WHERE controller = @p0", t)
                Db.Execute("DELETE FROM alarmparameters WHERE controller = @p0", t)
                Db.Execute("DELETE FROM controller WHERE tagname = @p0", t)
            Next
        End Try
    End Sub
End Class
