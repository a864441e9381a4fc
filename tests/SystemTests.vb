' The configuration menu, system settings, roles and their permissions, system users,
' the alarm list, the audit trail, floor plans, the licence page and badges (projects Main, vsASP3, User),
' driven through the site as a user reaches them after logging in.
Public Class SystemTests
    ''' <summary>
    ''' Appends eight hex characters of a new GUID so names made in one run do not collide with
    ''' those of earlier runs.
    ''' </summary>
    Private Shared Function Unique(prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    ' The visible index of the grid row showing the text, paging the grid until it is on the page.
    Private Shared Function RowOf(b As Browser, text As String) As String
        ' Removing the last three characters turns the resolved $FR field name into the grid's own
        ' name, which is posted as the event target to change page.
        Dim uid = b.Name("DataGrid$FR")
        uid = uid.Substring(0, uid.Length - 3)
        ' Checks the shown page, then posts "#PAGE:1", "#PAGE:2" and so on, stopping at the first
        ' number the page does not offer; 500 bounds the loop.
        For page = 1 To 500
            ' Each row with a data-vi attribute yields that index and its inner HTML; Singleline
            ' lets .*? cross line breaks, and being lazy it stops at the row's own </tr>.
            For Each m As Match In Regex.Matches(b.Html, "<tr[^>]*data-vi=""(\d+)""[^>]*>(.*?)</tr>", RegexOptions.Singleline)
                ' Wrapping the text in > and < matches only a whole cell, so "u1" does not match a
                ' row showing "u12".
                If m.Groups(2).Value.Contains(">" & text & "<") Then Return m.Groups(1).Value
            Next
            If Not b.Html.Contains("#PAGE:" & page) Then Exit For
            b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", uid}, {"__EVENTARGUMENT", "#PAGE:" & page}})
        Next
        ' Reaching here means the text is on no page of the grid, and the test fails with the page
        ' address.
        Throw New Xunit.Sdk.XunitException(text & " is not in the grid on " & b.Url)
    End Function

    Private Shared Function DbText(sql As String, ParamArray args() As Object) As String
        Return CStr(Db.Scalar(sql, args))
    End Function

    Private Shared Function Message(b As Browser, id As String) As String
        ' Takes the text inside the first element whose id ends with the given id, up to its first
        ' tag; with no such element the result is an empty string.
        Return Regex.Match(b.Html, "id=""[^""]*" & id & """[^>]*>([^<]*)<").Groups(1).Value
    End Function

    ''' <summary>
    ''' Makes a user with the chosen role, RoleLevel '01' and the password pw, which the tests pass
    ''' when logging in as this user.
    ''' </summary>
    Private Shared Function NewUser(role As String) As String
        Dim id = Unique("u")
        Db.Execute("INSERT INTO SystemUser (UserID, Passwd, Role, RoleLevel, SystemUser_01, SystemUser_02, SystemUser_03, SystemUser_04, SystemUser_05, SystemUser_06) VALUES (@p0, 'pw', @p1, '01', 'FALSE', 'FALSE', 'FALSE', 'FALSE', '', '0')", id, role)
        Return id
    End Function

    ' A plan added through FloorPlan.aspx and FloorPlanAdd.aspx with its image uploaded.
    Private Shared Function AddPlan(b As Browser, tag As String, image As Byte()) As Browser
        ' Starts from the plan list on each call, so it can follow any page; returning the browser
        ' lets calls be chained, as AddPlan(AddPlan(...)) does.
        b.Get(Browser.Site & "FloorPlan.aspx")
        b.Click(b.Name("BtnAdd"))
        Assert.EndsWith("/FloorPlanAdd.aspx", b.Url)
        Dim v = Form(b, "txtPlanTag", tag, "TxtPlanDesc", "Plan " & tag)
        ' PostWithFile posts the form directly instead of clicking, so the save button's name and
        ' value are added for the page to treat the post as a Save click.
        v(b.Name("BtnSave")) = "Save"
        b.PostWithFile(v, b.Name("FileUpload1"), "plan.jpg", image)
        Return b
    End Function

    <Fact>
    Public Sub ControlPanelDisablesTheLicenceGatedLinksAndReportMenuListsTheReports()
        Dim b = LoggedIn("ControlPanel.aspx")
        ' No licence key is stored, so the visitor, global anti-passback, fire alarm, lift and time
        ' attendance links are disabled (no address), while the door link stays.
        For Each id In {"hp6", "hp13", "hp18", "hp12", "hp14", "hp38", "hp39"}
            ' If a link is missing, Value is empty and the "disabled" check fails too, so each of
            ' the seven links must exist and be disabled.
            Dim link = Regex.Match(b.Html, "<a [^>]*id=""[^""]*_" & id & """[^>]*>").Value
            Assert.Contains("disabled", link)
            Assert.DoesNotContain("href", link)
        Next
        ' The door link keeps its address, and the DownloadCustomiData link is present.
        Assert.Matches("<a [^>]*id=""[^""]*_hp1"" href=""Door/MainDoor.aspx""", b.Html)
        Assert.Contains("href=""Download/DownloadCustomiData.aspx?DA=CIC""", b.Html)
        b.Get(Browser.Site & "ReportMenu.aspx")
        Assert.Contains("href=""AuditTrial.aspx""", b.Html)
        Assert.Contains("href=""Report/ControllerReport.aspx""", b.Html)
        Assert.Contains("href=""Report/ReportFilter.aspx""", b.Html)
        ' in Portuguese each of the time zone and time set links bears its own caption
        Dim p = LoggedIn("ControlPanel.aspx", language:="pt-BR")
        Assert.Matches("<a [^>]*id=""[^""]*_hp3"" href=""TimeZone/TimeZoneView.aspx""[^>]*>Zona de Horario</a>", p.Html)
        Assert.Matches("<a [^>]*id=""[^""]*_hp4"" href=""TimeSet/TimeSet.aspx""[^>]*>Configurar Horario</a>", p.Html)
    End Sub

    <Fact>
    Public Sub RolesAreAddedEditedAndDeletedAndAnEmptyNameIsRefused()
        Dim role = Unique("R")
        Dim b = LoggedIn("SystemRoleUser.aspx")
        b.Click(b.Name("BtnAdd"))
        Assert.EndsWith("/EditAppUserType.aspx", b.Url)
        ' A blank user type is refused with this exact message, trailing space included.
        b.Click(b.Name("BtnEdit"), Form(b, "txtUserType", "", "txtDesc", "nameless"))
        Assert.Equal("Please fill the User Type ! ", Message(b, "lblError"))
        ' A named save returns to the role list and stores the description in Table15_02, keyed by
        ' the name in Table15_01.
        b.Click(b.Name("BtnEdit"), Form(b, "txtUserType", role, "txtDesc", "first"))
        Assert.EndsWith("/SystemRoleUser.aspx", b.Url)
        Assert.Equal("first", DbText("SELECT Table15_02 FROM Table15 WHERE Table15_01 = @p0", role))
        b.Click(b.Name("BtnAdd"))
        ' Adding the same name again is refused as already existing.
        b.Click(b.Name("BtnEdit"), Form(b, "txtUserType", role, "txtDesc", "again"))
        Assert.Contains("already exist", Message(b, "lblError"))

        b.Get(Browser.Site & "SystemRoleUser.aspx")
        ' RowOf pages to the role's row, and its index is posted in DataGrid$FR to select it
        ' before Edit.
        b.Click(b.Name("BtnEdit"), Form(b, "DataGrid$FR", RowOf(b, role)))
        Assert.EndsWith("/EditAppUserType.aspx", b.Url)
        Assert.Equal(role, b.Fields()(b.Name("txtUserType")))
        b.Click(b.Name("BtnEdit"), Form(b, "txtDesc", "second"))
        Assert.Equal("second", DbText("SELECT Table15_02 FROM Table15 WHERE Table15_01 = @p0", role))

        b.Get(Browser.Site & "SystemRoleUser.aspx")
        ' Delete on the selected row removes the Table15 row, leaving a count of zero.
        b.Click(b.Name("BtnDelete"), Form(b, "DataGrid$FR", RowOf(b, role)))
        Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM Table15 WHERE Table15_01 = @p0", role)))
    End Sub

    <Fact>
    Public Sub RolePermissionIsSavedThenEnforcedOnThePagesForAUserOfThatRole()
        Dim role = Unique("R")
        Db.Execute("INSERT INTO Table15 (Table15_01, Table15_02, Table15_03) VALUES (@p0, 'permissions', '')", role)
        Dim user = NewUser(role)
        Dim b = LoggedIn("SystemRole.aspx")
        Assert.Contains("<option value=""" & role & """>", b.Html)
        ' Picking the role in the list runs the panel's callback, which shows its (empty) rights.
        b.Post(Form(b, "cboUser", role, "__EVENTTARGET", b.Name("cboUser").Replace("cboUser", "MainCallBackPanel"), "__EVENTARGUMENT", role))
        Assert.False(b.Fields().ContainsKey(b.Name("chkEditAU")))
        ' Only the Add box is ticked; the save stores "True" for Add and "False" for the unticked
        ' Delete, both under ApplicationUser.
        b.Click(b.Name("BtnEdit"), Form(b, "chkAddAU", "on"))
        Assert.Equal("True", DbText("SELECT Table14_04 FROM Table14 WHERE Table14_01 = @p0 AND Table14_02 = 'ApplicationUser' AND Table14_03 = 'Add'", role))
        Assert.Equal("False", DbText("SELECT Table14_04 FROM Table14 WHERE Table14_01 = @p0 AND Table14_02 = 'ApplicationUser' AND Table14_03 = 'Delete'", role))

        ' The role's user may add, so Add opens the edit form, while Delete and the role
        ' permission page both send it to SystemAccessInfo.aspx.
        Dim u = LoggedIn("SystemRoleUser.aspx", user, "pw")
        u.Click(u.Name("BtnAdd"))
        Assert.EndsWith("/EditAppUserType.aspx", u.Url)
        u.Get(Browser.Site & "SystemRoleUser.aspx")
        u.Click(u.Name("BtnDelete"))
        Assert.EndsWith("/SystemAccessInfo.aspx", u.Url)
        u.Get(Browser.Site & "SystemRole.aspx")
        Assert.EndsWith("/SystemAccessInfo.aspx", u.Url)
    End Sub

    <Fact>
    Public Sub UsersAreAddedWithTheirChecksAndEditedKeepingTheirRole()
        Dim first = Unique("R"), second = Unique("R")
        ' Two fresh roles are made and the user is given the second, so the stored Role shows that
        ' the typed value was saved.
        Db.Execute("INSERT INTO Table15 (Table15_01, Table15_02, Table15_03) VALUES (@p0, 'users', ''), (@p1, 'users', '')", first, second)
        Dim id = Unique("u")
        Dim b = LoggedIn("User/AppUser.aspx")
        b.Click(b.Name("BtnAdd"))
        Assert.EndsWith("/User/EditAppUser.aspx", b.Url)
        b.Click(b.Name("BtnEdit"), Form(b, "txtUserid", "", "txtPass", "pw1"))
        Assert.Equal("Please enter the user ID.", Message(b, "lblError"))
        b.Click(b.Name("BtnEdit"), Form(b, "txtUserid", "admin", "txtPass", "pw1"))
        Assert.Equal("The user ID admin already exists.", Message(b, "lblError"))
        ' Only CheckBox3 is ticked, and the stored flags read FALSE for SystemUser_01, TRUE for
        ' SystemUser_03 and FALSE for SystemUser_04.
        b.Click(b.Name("BtnEdit"), Form(b, "txtUserid", id, "txtPass", "pw1", "txtRole", second, "CheckBox3", "on"))
        Assert.EndsWith("/User/AppUser.aspx", b.Url)
        ' || joins the columns into one text, so a single scalar checks the password, the role and
        ' three flags together.
        Assert.Equal("pw1|" & second & "|FALSE|TRUE|FALSE", DbText("SELECT Passwd || '|' || Role || '|' || SystemUser_01 || '|' || SystemUser_03 || '|' || SystemUser_04 FROM SystemUser WHERE UserID = @p0", id))

        b.Get(Browser.Site & "User/AppUser.aspx")
        b.Click(b.Name("BtnEdit"), Form(b, "DataGrid$FR", RowOf(b, id)))
        Assert.EndsWith("/User/EditAppUser.aspx", b.Url)
        Assert.Equal(id, b.Fields()(b.Name("txtUserid")))
        Assert.Equal(second, b.Fields()(b.Name("txtRole")))
        ' The stored password is not put back into the form; the box comes back empty.
        Assert.Equal("", b.Fields()(b.Name("txtPass")))
        ' Saving with the password box empty and CheckBox4 ticked keeps pw1 and the role and sets
        ' SystemUser_04 to TRUE.
        b.Click(b.Name("BtnEdit"), Form(b, "CheckBox4", "on"))
        Assert.Equal("pw1|" & second & "|FALSE|TRUE|TRUE", DbText("SELECT Passwd || '|' || Role || '|' || SystemUser_01 || '|' || SystemUser_03 || '|' || SystemUser_04 FROM SystemUser WHERE UserID = @p0", id))
    End Sub

    <Fact>
    Public Sub SystemConfigRefusesANonNumericFacilityCodeAndSavesTheSettings()
        ' COALESCE turns nulls into empty text, so the split gives three parts to restore in
        ' Finally.
        Dim old = DbText("SELECT Table39_01 || '|' || COALESCE(Table39_10, '') || '|' || COALESCE(Table39_15, '') FROM Table39").Split("|"c)
        Dim server = Unique("smtp")
        Dim oldPass = DbText("SELECT COALESCE(Table39_13, '') FROM Table39"), pass = Unique("pw")
        Try
            ' the stored SMTP password is not written into the page, and a save with the box left
            ' blank keeps it
            Db.Execute("UPDATE Table39 SET Table39_13 = @p0", pass)
            Dim b = LoggedIn("SystemConfig.aspx")
            Assert.DoesNotContain(pass, b.Html)
            ' The code abc is refused, and Table39_10, which the later save fills with the server
            ' name, keeps its old value.
            b.Click(b.Name("BtnSave"), Form(b, "txtfc1", "abc", "txtSMTPServer", server))
            Assert.Equal("Facility Code no must be in numeric format !", Message(b, "lblMessage"))
            Assert.Equal(old(1), DbText("SELECT COALESCE(Table39_10, '') FROM Table39"))
            ' With a numeric code the save goes through, and the page then links to
            ' Download.aspx?DA=DDP.
            b.Click(b.Name("BtnSave"), Form(b, "txtfc1", "12", "txtSMTPServer", server, "txtEmail1", server & "@example.com"))
            Assert.Contains("Download/Download.aspx?DA=DDP", b.Html)
            Assert.Equal("12|" & server & "|" & server & "@example.com", DbText("SELECT Table39_01 || '|' || Table39_10 || '|' || Table39_15 FROM Table39"))
            Assert.Equal(pass, DbText("SELECT Table39_13 FROM Table39"))
        Finally
            ' These updates have no WHERE and change every row, so the old values are written back
            ' even when an assertion fails.
            Db.Execute("UPDATE Table39 SET Table39_01 = @p0, Table39_10 = @p1, Table39_15 = @p2, Table39_13 = @p3", old(0), old(1), old(2), oldPass)
        End Try
    End Sub

    <Fact>
    Public Sub AlarmListAcknowledgesOneAlarmAndAllNeedsASecondLogin()
        Dim door = Unique("Door")
        ' One alarm with the same ID in tblTransaction and tblTransactionLive; both sequences are
        ' moved past it.
        Dim id = CInt(Db.Scalar("SELECT GREATEST(nextval(pg_get_serial_sequence('tbltransaction', 'id')), nextval(pg_get_serial_sequence('tbltransactionlive', 'id')))"))
        For Each t In {"tbltransaction", "tbltransactionlive"}
            ' Table names cannot be parameters, so they are joined into the SQL; OVERRIDING SYSTEM
            ' VALUE lets the chosen ID go into the identity column.
            Db.Execute("INSERT INTO " & t & " (id, trdate, trtime, cardno, unitno, transaction, trcode, trcontroller, trname, isacknowledged) OVERRIDING SYSTEM VALUE VALUES (@p0, @p1, '23:59:58', '0000000007', '01', 'Door Forced Open', 'C1', @p2, 'Alarm Test', 'N')", id, Now.ToString("yyyy/MM/dd"), door)
            ' Moves each sequence to at least the ID: with sequences at 40 and 55 the ID is 56,
            ' tbltransaction's becomes GREATEST(56, 42) = 56 and the live one 57, so the next
            ' default IDs fall after it.
            Db.Execute("SELECT setval(pg_get_serial_sequence('" & t & "', 'id'), GREATEST(@p0, nextval(pg_get_serial_sequence('" & t & "', 'id'))))", id)
        Next
        Dim b = LoggedIn("AlarmList.aspx")
        ' Selecting the alarm's row and pressing acknowledge fills the dialog with that door.
        b.Click(b.Name("btnAcknowledge"), Form(b, "DataGrid$FR", RowOf(b, door)))
        Assert.Equal(door, b.Fields()(b.Name("txtAckDoor")))
        ' ASPxButton3 confirms with a note; both copies are then marked Y, and Table40 holds the
        ' note and the acting user admin, keyed by door and by the ID as text.
        b.Click(b.Name("ASPxButton3"), Form(b, "txtAckNote", "checked"))
        Assert.Equal("Y", DbText("SELECT IsAcknowledged FROM tblTransactionLive WHERE ID = @p0", id))
        Assert.Equal("Y", DbText("SELECT IsAcknowledged FROM tblTransaction WHERE ID = @p0", id))
        Assert.Equal("checked|admin", DbText("SELECT Table40_02 || '|' || Table40_05 FROM Table40 WHERE Table40_01 = @p0 AND Table40_06 = @p1", door, CStr(id)))
        Assert.DoesNotContain(">" & door & "<", b.Html)

        ' Acknowledging all asks for a login, and empty credentials there are refused.
        b.Click(b.Name("btnAcknowledge2"))
        Assert.Contains("Login required", b.Html)
        b.Click(b.Name("btnLogin"), Form(b, "txtUserName", "", "txtPass", ""))
        Assert.Equal("Please enter the login ID.", Message(b, "lblerrlogin"))
    End Sub

    <Fact>
    Public Sub AuditTrialOpensTheAuditReportOfTheChosenUser()
        ' The user is new, so the audit report holds only this user's entries and admin's must not
        ' appear.
        Dim user = NewUser("Enterprise System Admin")
        Dim b = LoggedIn("AuditTrial.aspx", user, "pw")
        Assert.Contains("<option value=""" & user & """>", b.Html)
        b.Click(b.Name("btnOk"), Form(b, "cboUserName", user))
        ' OK writes a script that opens Report.aspx rather than showing the report; the report is
        ' then fetched in the same session.
        Assert.Contains("window.open('Report/Report.aspx'", b.Html)
        b.Get(Browser.Site & "Report/Report.aspx")
        Assert.Contains("AUDIT REPORT", b.Html)
        Assert.Contains(user, b.Html)
        Assert.DoesNotContain(">admin<", b.Html)
    End Sub

    <Fact>
    Public Sub FloorPlanAddNeedsAnImageThenGetEMapSendsIt()
        Dim tag = Unique("P")
        ' The image is ASCII text, so the bytes that GetEMap returns can be checked as a string.
        Dim image = System.Text.Encoding.ASCII.GetBytes("JPEG " & tag)
        Dim b = LoggedIn("FloorPlan.aspx")
        b.Click(b.Name("BtnAdd"))
        ' Saving without a file is refused; AddPlan then posts the same fields with the file.
        b.Click(b.Name("BtnSave"), Form(b, "txtPlanTag", tag, "TxtPlanDesc", "no image"))
        Assert.Equal("Please choose the plan image to upload.", Message(b, "lblMessage"))
        AddPlan(b, tag, image)
        Assert.Contains("window.open('FloorPlanEdit.aspx'", b.Html)
        Assert.Equal("Plan " & tag, DbText("SELECT MapDesc FROM MAP WHERE PlanTag = @p0", tag))
        ' GetEMap returns the uploaded bytes for the tag.
        b.Get(Browser.Site & "GetEMap.aspx?TagPlan=" & tag)
        Assert.StartsWith("JPEG " & tag, b.Html)
        b.Get(Browser.Site & "FloorPlanEdit.aspx")
        Assert.Contains("GetEMap.aspx?TagPlan=" & tag, b.Html)
        ' Edited with a new tag and a new image, the renamed plan gets the image.
        Dim renamed = Unique("P")
        b.Get(Browser.Site & "FloorPlan.aspx")
        ' The plan's row is selected and Edit opens its form, and the new tag and image are then
        ' posted together.
        b.Click(b.Name("BtnEdit"), Form(b, "DataGrid$FR", RowOf(b, tag)))
        Dim v = Form(b, "txtPlanTag", renamed)
        v(b.Name("BtnSave")) = "Save"
        b.PostWithFile(v, b.Name("FileUpload1"), "plan.jpg", System.Text.Encoding.ASCII.GetBytes("JPEG " & renamed))
        b.Get(Browser.Site & "GetEMap.aspx?TagPlan=" & renamed)
        Assert.StartsWith("JPEG " & renamed, b.Html)
        ' A tag typed with an apostrophe is stored without it, and so is its image.
        AddPlan(b, renamed & "'s", image)
        b.Get(Browser.Site & "GetEMap.aspx?TagPlan=" & renamed & "s")
        Assert.StartsWith("JPEG " & tag, b.Html)
    End Sub

    <Fact>
    Public Sub FloorPlanEditPlacesADoorOnceAndSavesItsPosition()
        Dim tag = Unique("P"), door = Unique("D")
        ' A Controller row with this door tag makes the door a choice in the object list.
        Db.Execute("INSERT INTO Controller (TagName, UnitNo) VALUES (@p0, '77')", door)
        Dim b = AddPlan(LoggedIn("FloorPlan.aspx"), tag, {1, 2, 3})
        b.Get(Browser.Site & "FloorPlanEdit.aspx")
        b.Click(b.Name("btnAddDoor"))
        b.Click(b.Name("btnOkObject"), Form(b, "cboObject", door))
        ' The placed door's FloorPlan ID names its Top and Left fields below.
        Dim id = DbText("SELECT ID FROM FloorPlan WHERE PlanTag = @p0 AND TagName = @p1", tag, door)
        b.Click(b.Name("btnAddDoor"))
        b.Click(b.Name("btnOkObject"), Form(b, "cboObject", door))
        Assert.Equal("This door is already placed on this plan.", Message(b, "lblError"))
        b.Get(Browser.Site & "FloorPlanEdit.aspx")
        ' Top is saved as DoorX and Left as DoorY, with still one row for the plan: "1|120|240".
        b.Click(b.Name("BtnSave"), Form(b, "DOOR" & id & "$Top", "120", "DOOR" & id & "$Left", "240"))
        Assert.Equal("1|120|240", DbText("SELECT COUNT(*) || '|' || MAX(DoorX) || '|' || MAX(DoorY) FROM FloorPlan WHERE PlanTag = @p0", tag))
        ' deleting the door from this plan leaves it on another plan
        Dim other = Unique("P")
        ' A second plan holds the same door, for the delete below.
        Db.Execute("INSERT INTO FloorPlan (TagName, DoorX, DoorY, Type, Workstation, PlanTag) VALUES (@p0, 0, 0, 0, '0', @p1)", door, other)
        b.Click(b.Name("btnDelDoor"))
        b.Click(b.Name("btnOkObject"), Form(b, "cboObject", door))
        ' COUNT FILTER counts the door's rows on each plan: 0 left on this plan and 1 on the
        ' other.
        Assert.Equal("0|1", DbText("SELECT COUNT(*) FILTER (WHERE PlanTag = @p0) || '|' || COUNT(*) FILTER (WHERE PlanTag = @p1) FROM FloorPlan WHERE TagName = @p2", tag, other, door))
    End Sub

    <Fact>
    Public Sub LiveMonitorOpensTheFloorPlanOfANewAlarm()
        ' the seeded alarm Cq, set to pop up as EventConfig sets it; a time of its own makes the
        ' transaction new to the monitor
        Dim tag = Unique("P"), door = Unique("D"), code = "Cq"
        ' TrCode_03 is set back to NULL in Finally, so the pop-up setting ends with the test.
        Db.Execute("UPDATE TrCode SET TrCode_03 = true WHERE Code = @p0", code)
        Try
            Dim b = AddPlan(LoggedIn("FloorPlan.aspx"), tag, {1, 2, 3})
            Db.Execute("INSERT INTO FloorPlan (TagName, DoorX, DoorY, Type, Workstation, PlanTag) VALUES (@p0, 0, 0, 0, '0', @p1)", door, tag)
            ' The monitor is opened before the alarm is inserted; the callback panel and timer
            ' posts that follow pick up the new row.
            b.Get(Browser.Site & "LiveMonitorTool.aspx")
            Db.Execute("INSERT INTO tblTransactionLive (TrDate, TrTime, CardNo, UnitNo, TrCode, TrController, TrName, IsAcknowledged) VALUES (@p0, @p1, '0000000009', '01', @p2, @p3, 'Monitor Test', 'N')", Now.ToString("yyyy/MM/dd"), Now.ToString("HH:mm:ss"), code, door)
            b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", "ASPxCallbackPanel2"}, {"__EVENTARGUMENT", ""}})
            b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", "TimerPro"}, {"__EVENTARGUMENT", ""}})
            ' The poll writes a script that opens the online plan holding the alarm's door, and
            ' that plan uses the plan's own image.
            Assert.Contains("window.open('FloorPlanOnline.aspx?emap=" & tag & "'", b.Html)
            b.Get(Browser.Site & "FloorPlanOnline.aspx?emap=" & tag)
            Assert.Contains("background-image:url(GetEMap.aspx?TagPlan=" & tag & ")", b.Html)
        Finally
            Db.Execute("UPDATE TrCode SET TrCode_03 = NULL WHERE Code = @p0", code)
        End Try
    End Sub

    ' The online plan shows each kind of marker where FloorPlanEdit saved it (X is the top, Y the
    ' left), with FloorPlanEdit's image, and none can be dragged; picking another plan shows its own.
    <Fact>
    Public Sub FloorPlanOnlineShowsTheSavedMarkersReadOnly()
        Dim tag = Unique("P"), other = Unique("P")
        Dim b = AddPlan(AddPlan(LoggedIn("FloorPlan.aspx"), other, {1}), tag, {1, 2, 3})
        Db.Execute("INSERT INTO FloorPlan (TagName, DoorX, DoorY, Type, Workstation, PlanTag) VALUES ('Front door', 100, 200, 0, '0', @p0)", tag)
        Db.Execute("INSERT INTO ZonePlan (TagName, zoneX, zoneY, PlanTag) VALUES ('Zone A', 110, 210, @p0)", tag)
        Db.Execute("INSERT INTO CamPlan (CamName, zoneX, zoneY, PlanTag) VALUES ('Lobby cam', 120, 220, @p0)", tag)
        Db.Execute("INSERT INTO OutputPlan (OutputName, zoneX, zoneY, PlanTag) VALUES ('Siren', 130, 230, @p0)", tag)
        Db.Execute("INSERT INTO InputPlan (InputName, zoneX, zoneY, PlanTag) VALUES ('PIR', 140, 240, @p0)", tag)
        b.Get(Browser.Site & "FloorPlanOnline.aspx?emap=" & tag)
        ' Each pattern ties a marker image to its place: the door saved at X 100, Y 200 shows at
        ' left 200px, top 100px, and outputs and inputs both use blueO.png.
        For Each m In {"door.gif[^>]*left:200px;top:100px;[^>]*>\s*<input[^>]*><input[^>]*><div class=""dxpcContent"">\s*Front door",
                       "f13.gif[^>]*left:210px;top:110px;", "cctv.jpg[^>]*left:220px;top:120px;", "blueO.png[^>]*left:230px;top:130px;", "blueO.png[^>]*left:240px;top:140px;"}
            Assert.Matches(m, b.Html)
        Next
        Assert.DoesNotContain("onmousedown", b.Html)
        ' Choosing the other plan in cboPlan is posted as its own postback.
        b.Post(New Dictionary(Of String, String) From {{"cboPlan", other}, {"__EVENTTARGET", "cboPlan"}, {"__EVENTARGUMENT", ""}})
        Assert.Contains("background-image:url(GetEMap.aspx?TagPlan=" & other & ")", b.Html)
        Assert.DoesNotContain("Front door", b.Html)
    End Sub

    <Fact>
    Public Sub LicenseStoresWhatIsTypedAndRefusesAnEmptyKeyAndLaunchStoresThePath()
        ' License and Launch both write tblGlobalUtility_11, so all three columns are saved here
        ' and written back in Finally.
        Dim old = DbText("SELECT COALESCE(tblGlobalUtility_11, '') || '|' || COALESCE(tblGlobalUtility_13, '') || '|' || COALESCE(tblGlobalUtility_14, '') FROM tblGlobalUtility").Split("|"c)
        ' A 25-character upper-case hex tail after KEY- gives a key unique to this run.
        Dim key = "KEY-" & Guid.NewGuid().ToString("N").ToUpper().Substring(0, 25)
        Try
            Dim b = LoggedIn("License.aspx")
            b.Click(b.Name("BtnEdit"), Form(b, "txtKey", ""))
            Assert.Contains("alert('Please enter the valid software license key !')", b.Html)
            ' TextBox1 goes to tblGlobalUtility_11, the key to _13 and TextBox2 to _14, and the
            ' page then moves on to Main.
            b.Click(b.Name("BtnEdit"), Form(b, "txtKey", key, "TextBox1", "MACHINE-1", "TextBox2", "FP-LICENCE"))
            Assert.EndsWith("/Main.aspx", b.Url)
            Assert.Equal("MACHINE-1|" & key & "|FP-LICENCE", DbText("SELECT tblGlobalUtility_11 || '|' || tblGlobalUtility_13 || '|' || tblGlobalUtility_14 FROM tblGlobalUtility"))

            b.Get(Browser.Site & "Launch.aspx")
            b.Click(b.Name("BtnEdit"), Form(b, "txtDesc", ""))
            Assert.Equal("No file direcroty specified.", Message(b, "lblMessage"))
            ' Launch writes the path into tblGlobalUtility_11, the same column that License filled
            ' from TextBox1.
            b.Click(b.Name("BtnEdit"), Form(b, "txtDesc", "D:\data\time.mdb"))
            Assert.Equal("D:\data\time.mdb", DbText("SELECT tblGlobalUtility_11 FROM tblGlobalUtility"))
            b.Get(Browser.Site & "AboutUs.aspx")
            Assert.Contains("Licensed modules", b.Html)
        Finally
            Db.Execute("UPDATE tblGlobalUtility SET tblGlobalUtility_11 = @p0, tblGlobalUtility_13 = @p1, tblGlobalUtility_14 = @p2", old(0), old(1), old(2))
        End Try
    End Sub

    <Fact>
    Public Sub BadgesOfACardHolderAndOfAVisitorArePdfs()
        ' A random nine-digit number is padded to ten digits, for example 123456789 as 0123456789.
        Dim card = Format(New Random().Next(100000000, 999999999), "0000000000")
        Db.Execute("INSERT INTO CardDB (CardNo, Name, Region) VALUES (@p0, @p1, 'IC-77')", card, "Badge " & card)
        Dim b = LoggedIn("Main.aspx")
        b.Get(Browser.Site & "BadgePrint.aspx?BID=" & card & "&TID=1")
        ' The badge response starts with the PDF header, and the holder's name and region are
        ' expected in its text.
        Assert.StartsWith("%PDF", b.Html)
        Assert.Contains("Badge " & card, b.Html)
        Assert.Contains("IC-77", b.Html)
        b.Get(Browser.Site & "BadgePrinting.aspx?BID=v1")
        Assert.StartsWith("%PDF", b.Html)
    End Sub
End Class

Partial Public Class Browser
    ' Posts the current form as multipart/form-data with one file, as a page with a FileUpload does.
    Public Function PostWithFile(values As Dictionary(Of String, String), fileField As String, fileName As String, content As Byte()) As String
        ' Starts from the page's current fields and lets values override them, so fields not given
        ' are posted as the page has them.
        Dim form = Fields()
        For Each kv In values
            form(kv.Key) = kv.Value
        Next
        Dim body As New MultipartFormDataContent()
        For Each kv In form
            body.Add(New StringContent(kv.Value), kv.Key)
        Next
        ' Each field is a text part named by its key, and the file follows as one part with the
        ' given field and file names.
        body.Add(New ByteArrayContent(content), fileField, fileName)
        ' The request goes to the form's action address, resolved, and the result of Send is
        ' returned.
        Return Send(New HttpRequestMessage(HttpMethod.Post, Resolve(FormAction())) With {.Content = body})
    End Function
End Class
