' Download to and upload from controllers (projects Download and Upload), driven through the site as a user
' reaches them after logging in. Controllers go in with Db.Execute and point at 127.0.0.1, where
' the command server stand-in and the controller stand-in answer.
Public Class DownloadTests

    ' A controller no other test uses, on its own unit number, reachable by every filter of
    ' Download.aspx.
    Private Shared Function NewController(Optional door As String = "1") As String
        Dim tag = "DL" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim unit = FreeUnit(1000, 9999)
        Db.Execute("INSERT INTO controller (tagname, unitno, controller_01, controller_02, status, alarmmode, liftmode, controller_08, controller_15) VALUES (@p0, @p1, '127.0.0.1', @p2, true, true, true, true, '1')", tag, unit, door)
        Return tag
    End Function

    ' Ticks the controllers' rows in the grid (each found from the grid's first page: the page is
    ' loaded again after the first, which RowOf may have paged on) and presses the button that
    ' starts the job.
    Private Shared Sub PickAndStart(b As Browser, ParamArray tags() As String)
        Dim rows As New List(Of String)
        For Each tag In tags
            If rows.Count > 0 Then b.Get(b.Url)
            rows.Add(RowOf(b, tag))
        Next
        b.Click(b.Name("BtnEdit"), Form(b, "DataGrid$SEL", String.Join(",", rows)))
    End Sub

    ' The result page's log, one line a row.
    Private Shared Function ResultLog(b As Browser, page As String) As String()
        b.Get(Browser.Site & page)
        Return Regex.Matches(b.Html, "<tr[^>]*data-vi=""\d+""[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) Net.WebUtility.HtmlDecode(Regex.Replace(Regex.Replace(m.Groups(1).Value, "<[^>]+>", " "), "\s+", " ")).Trim()).ToArray()
    End Function

    ' Posts the status page's callback, as its Start button does, and returns the timer it enables.
    Private Shared Function RunJob(b As Browser) As String
        Dim prefix = b.Name("ASPxButton2").Replace("ASPxButton2", "")
        b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", prefix & "ASPxCallbackPanel1"}, {"__EVENTARGUMENT", "Start"}})
        Return Regex.Match(b.Html, "SetEnabled\(true\);return o;\}\)\(new dxs\.C\('[^']*_(\w+)'").Groups(1).Value
    End Function

    <Fact>
    Public Sub DownloadJobLogsEachControllerAndReleasesTheSdk()
        Dim one = NewController(), two = NewController("2")
        Dim b = LoggedIn("Download/Download.aspx?DA=DateTime")
        PickAndStart(b, one, two)
        Assert.EndsWith("Download/DownloadStatus.aspx", b.Url)
        Db.Execute("UPDATE tblglobalutility SET tblglobalutility_15 = '0'")
        Assert.Equal("RedirectTimer", RunJob(b))
        Assert.Equal("0", CStr(Db.Scalar("SELECT tblglobalutility_15 FROM tblglobalutility")))
        Dim log = ResultLog(b, "Download/DownloadStatusResult.aspx")
        Assert.Equal(2, log.Length)
        Assert.StartsWith("Date and time downloaded to controller : " & one & " <<", log(0))
        Assert.StartsWith("Date and time downloaded to controller : " & two & " <<", log(1))
        ' The progress callback answers with the shared progress text.
        b.Get(Browser.Site & "Download/DownloadStatus.aspx")
        b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", b.Name("ASPxButton2").Replace("ASPxButton2", "CallBackPanelProgressBar")}, {"__EVENTARGUMENT", ""}})
        Assert.Equal(200, b.Status)
        Assert.Contains("lblProgressResult", b.Html)
    End Sub

    <Fact>
    Public Sub DownloadPageFiltersByCodeAndAsksForAController()
        Dim tag = NewController()
        Db.Execute("UPDATE controller SET controller_08 = false WHERE tagname = @p0", tag)
        Dim b = LoggedIn("Download/Download.aspx?DA=DLCD")
        Assert.Null(RowOf(b, tag))
        b.Get(Browser.Site & "Download/Download.aspx?DA=AOAP")
        Assert.NotNull(RowOf(b, tag))
        b.Click(b.Name("BtnEdit"))
        Assert.Contains("alert('Please select at least one controller.')", b.Html)
        b.Get(Browser.Site & "Download/Download.aspx")
        Assert.EndsWith("/Main.aspx", b.Url)
    End Sub

    <Fact>
    Public Sub RoleWithoutTheDownloadRightIsSentToTheAccessPage()
        Dim tag = NewController()
        Dim user = "dl" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Db.Execute("INSERT INTO systemuser (userid, passwd, role, rolelevel, systemuser_01, systemuser_02, systemuser_03, systemuser_04, systemuser_05, systemuser_06) VALUES (@p0, @p0, 'Download Test Operator', '00', 'FALSE', 'FALSE', 'FALSE', 'FALSE', '', '0')", user)
        Dim b = LoggedIn("Download/Download.aspx?DA=Holiday", user, user)
        PickAndStart(b, tag)
        Db.Execute("UPDATE tblglobalutility SET tblglobalutility_15 = '0'")
        Assert.Equal("ASPxTimerAccess", RunJob(b))
        Assert.Equal("0", CStr(Db.Scalar("SELECT tblglobalutility_15 FROM tblglobalutility")))
    End Sub

    <Fact>
    Public Sub CardRangeIsCheckedAndHandedToTheDownload()
        Dim b = LoggedIn("Download/DownloadCustomiData.aspx?DA=CIC")
        Assert.Contains("Download (Install Card)", b.Html)
        b.Click(b.Name("BtnEdit"), New Dictionary(Of String, String) From {{b.Name("cboStartCardNo"), ""}})
        Assert.Contains("Please enter the start and the end card number.", b.Html)
        b.Click(b.Name("BtnEdit"), New Dictionary(Of String, String) From {{b.Name("cboStartCardNo"), "0000000042"}, {b.Name("cboEndCardNo"), "0000000042"}})
        Assert.Contains("Downloading... Install Card", b.Html)
        ' One card installed: closing the result goes back to the card list.
        b.Get(Browser.Site & "Download/DownloadStatusResult.aspx")
        b.Click(b.Name("BtnDelete"))
        Assert.EndsWith("Card/CardUserView.aspx", b.Url)

        b.Get(Browser.Site & "Download/DownloadCustomDataVisitor.aspx?DA=VDC")
        b.Click(b.Name("BtnEdit"))
        Assert.Contains("Downloading... Delete Visitor Card", b.Html)
    End Sub

    <Fact>
    Public Sub ResultLogIsExportedToPdfAndXls()
        Dim b = LoggedIn("Download/DownloadStatusResult.aspx")
        Using c As New HttpClient()
            For Each pair In {({"ButtonExpPdf", "application/pdf"}), ({"buttonExpXls", "application/vnd.ms-excel"})}
                Dim f = b.Fields()
                f(b.Name(pair(0))) = "x"
                Dim r = c.PostAsync(b.Url, New FormUrlEncodedContent(f)).Result
                Assert.Equal(pair(1), r.Content.Headers.ContentType.MediaType)
            Next
        End Using
        b.Get(Browser.Site & "Download/Download.aspx?DA=Holiday")
        b.Get(Browser.Site & "Download/DownloadStatusResult.aspx")
        b.Click(b.Name("BtnDelete"))
        Assert.EndsWith("/Main.aspx", b.Url)
    End Sub

    ' A card downloaded to a controller (its access level gives time zone 05 there) is read back;
    ' deleted there, its upload no longer lists it.
    <Fact>
    Public Sub UploadReadsBackTheDownloadedCard()
        Dim tag = NewController("3")
        Dim unit = CStr(Db.Scalar("SELECT unitno FROM controller WHERE tagname = @p0", tag))
        Dim card = Format(New Random().Next(100000000, 999999999), "0000000000")
        Db.Execute("INSERT INTO carddb (cardno, name, accesslevel, pincardno, status, nonexpired) VALUES (@p0, 'Upload test', '77', '1234', true, true)", card)
        Db.Execute("INSERT INTO accessnotmptbl (accessnocarddbtmp, accesscontrollertmp, tzno) VALUES ('77', @p0, '05')", tag)
        Dim b = LoggedIn("Download/DownloadCustomiData.aspx?DA=CIC")
        b.Post(New Dictionary(Of String, String) From {{b.Name("ChkAll"), "on"}, {"__EVENTTARGET", b.Name("BtnEdit").Replace("BtnEdit", "ASPxCallbackPanel1")}, {"__EVENTARGUMENT", "ChkAll"}})
        b.Click(b.Name("BtnEdit"), New Dictionary(Of String, String) From {{b.Name("ChkAll"), "on"}, {b.Name("cboConFrom"), unit}, {b.Name("cboConTo"), unit}, {b.Name("cboStartCardNo"), card}, {b.Name("cboEndCardNo"), card}})
        Assert.Equal("RedirectTimer", RunJob(b))
        Assert.Equal("Total 1 card selected to update .", ResultLog(b, "Download/DownloadStatusResult.aspx")(0))

        b.Get(Browser.Site & "Upload/Upload.aspx?DA=UCU")
        b.Click(b.Name("BtnEdit"))
        Assert.Contains("alert('Please select at least one controller.')", b.Html)
        b.Click(b.Name("BtnEdit"), Form(b, "DataGrid$SEL", RowOf(b, tag), "cboStartCardNo", card, "cboEndCardNo", card))
        Assert.EndsWith("Upload/UploadStatus.aspx", b.Url)
        Assert.Equal("RedirectTimer", RunJob(b))
        Dim log = ResultLog(b, "Upload/UploadStatusResult.aspx")
        Assert.StartsWith("Card " & card & " | Time zone 05 | Lift access level : 00 | PIN : 1234 |", log(0))
        Assert.Contains("Upload Result", b.Html)

        b.Get(Browser.Site & "Download/DownloadCustomiData.aspx?DA=CDC")
        b.Post(Form(b, "ChkAll", "on", "__EVENTTARGET", b.Name("BtnEdit").Replace("BtnEdit", "ASPxCallbackPanel1"), "__EVENTARGUMENT", "ChkAll"))
        b.Click(b.Name("BtnEdit"), Form(b, "ChkAll", "on", "cboConFrom", unit, "cboConTo", unit, "cboStartCardNo", card, "cboEndCardNo", card))
        RunJob(b)
        Assert.Equal("Deleted card " & card & " at controller " & tag & " OK", ResultLog(b, "Download/DownloadStatusResult.aspx")(0))
        b.Get(Browser.Site & "Upload/Upload.aspx?DA=UCU")
        b.Click(b.Name("BtnEdit"), Form(b, "DataGrid$SEL", RowOf(b, tag), "cboStartCardNo", card, "cboEndCardNo", card))
        Assert.Equal("RedirectTimer", RunJob(b))
        Assert.Empty(ResultLog(b, "Upload/UploadStatusResult.aspx"))

        ' Renumbered while disabled, the card is written to the controllers with no time zone.
        Db.Execute("UPDATE carddb SET status = false WHERE cardno = @p0", card)
        Dim card2 = Format(Val(card) + 1, "0000000000")
        Db.Execute("DELETE FROM carddb WHERE cardno = @p0", card2)
        ' This job goes to every controller; those that other tests add bare get a door number.
        Db.Execute("UPDATE controller SET controller_02 = '1' WHERE COALESCE(controller_02, '') = ''")
        b.Get(Browser.Site & "Card/CardUserView.aspx")
        b.Click(b.Name("buttonEdit"), Form(b, "DataGrid$FR", RowOf(b, card)))
        b.Click(b.Name("BtnAdd"), Form(b, "TxtCardNo", CStr(Val(card2))))
        b.Click(b.Name("ASPxButton2"))
        Assert.EndsWith("Download/DownloadStatus.aspx", b.Url)
        Assert.Equal("RedirectTimer", RunJob(b))
        b.Get(Browser.Site & "Upload/Upload.aspx?DA=UCU")
        b.Click(b.Name("BtnEdit"), Form(b, "DataGrid$SEL", RowOf(b, tag), "cboStartCardNo", card2, "cboEndCardNo", card2))
        Assert.Equal("RedirectTimer", RunJob(b))
        Assert.StartsWith("Card " & card2 & " | Time zone 00 |", ResultLog(b, "Upload/UploadStatusResult.aspx")(0))
    End Sub

    ' The rack levels go to the controller stand-in over NetFalcoLibrary's UDP and come back.
    <Fact>
    Public Sub RackAccessIsSentToTheControllerAndReadBack()
        Dim one = NewController(), two = NewController("2")
        Dim no = ""
        For d = 11 To 99
            If CLng(Db.Scalar("SELECT count(*) FROM rackaccess WHERE liftid = @p0", CStr(d))) = 0 Then no = CStr(d) : Exit For
        Next
        Db.Execute("INSERT INTO rackaccess (liftid, start01, end01, descr) VALUES (@p0, '7', '9', 'Rack test')", no)
        Try
            Dim b = LoggedIn("Download/Download.aspx?DA=DRAC")
            PickAndStart(b, one, two)
            Assert.Equal("RedirectTimer", RunJob(b))
            Assert.Contains("Lift access " & no & " downloaded to controller : " & two & " OK", ResultLog(b, "Download/DownloadStatusResult.aspx"))
            b.Get(Browser.Site & "Upload/Upload.aspx?DA=RackAccess")
            PickAndStart(b, one, two)
            Assert.Equal("RedirectTimer", RunJob(b))
            Dim log = ResultLog(b, "Upload/UploadStatusResult.aspx").ToList()
            Dim at = log.IndexOf("Rack Access : [" & no & "] : " & two & " OK")
            Assert.Equal("Interval 1 : 07:09", log(at + 1))
        Finally
            Db.Execute("DELETE FROM rackaccess WHERE liftid = @p0", no)
        End Try
    End Sub

    ' The alarm parameters go to the controller stand-in over NetFalcoLibrary; the upload reads
    ' them there through the command server.
    <Fact>
    Public Sub AlarmParametersDownloadedComeBackOnUpload()
        Dim tag = NewController()
        Db.Execute("INSERT INTO alarmparameters (controller, alarmmode, armingtz, delayexit, delayscharming, delayautoarming, armingpinno, armingpinnotz) VALUES (@p0, 13, '07', 25, 35, 45, @p1, @p2)", tag, "4321".PadRight(40, "0"c), "07".PadRight(20, "0"c))
        Dim b = LoggedIn("Download/Download.aspx?DA=AOAP")
        PickAndStart(b, tag)
        Assert.Equal("RedirectTimer", RunJob(b))
        b.Get(Browser.Site & "Upload/Upload.aspx?DA=AP")
        PickAndStart(b, tag)
        Assert.Equal("RedirectTimer", RunJob(b))
        Dim log = ResultLog(b, "Upload/UploadStatusResult.aspx")
        For Each row In {"Read from controller : [" & tag & "] OK", "Alarm mode : Enabled , Card + Pin , Auto Pin", "Arming time zone : 07", "Arm exit delay (s) : 25", "Scheduled arming delay (s) : 35", "Auto arming delay (s) : 45", "Arming PIN 0 : 4321 (07)"}
            Assert.Contains(row, log)
        Next
    End Sub

    ' The reader mode picked on the hardware page goes to the controller and comes back on upload;
    ' mode 8 sends the bits of mode 3 with the other reader mode.
    <Fact>
    Public Sub ReaderModeDownloadedComesBackOnUpload()
        Dim tag = NewController()
        Dim b = LoggedIn("Hardware/HardwarePara.aspx")
        b.Click(b.Name("Button1"), Form(b, "cboMode", "8"))
        PickAndStart(b, tag)
        Assert.Equal("RedirectTimer", RunJob(b))
        b.Get(Browser.Site & "Upload/Upload.aspx?DA=CHP")
        PickAndStart(b, tag)
        Assert.Equal("RedirectTimer", RunJob(b))
        Assert.Contains("Mode : 8", ResultLog(b, "Upload/UploadStatusResult.aspx"))
    End Sub

    ' A controller where nothing answers gets the "no link" row from a download and an upload,
    ' and the job goes on with the other.
    <Fact>
    Public Sub ControllerThatDoesNotAnswerHasNoLinkAndTheJobGoesOn()
        Dim gone = NewController()
        Db.Execute("UPDATE controller SET controller_01 = '127.0.0.2' WHERE tagname = @p0", gone)
        Dim tag = NewController("2")
        Dim b = LoggedIn("Download/Download.aspx?DA=DateTime")
        PickAndStart(b, gone, tag)
        Assert.Equal("RedirectTimer", RunJob(b))
        Dim log = ResultLog(b, "Download/DownloadStatusResult.aspx")
        Assert.Contains(log, Function(row) row.StartsWith("No link to controller : " & gone & " <<") AndAlso row.EndsWith(">> Fail"))
        Assert.Contains(log, Function(row) row.StartsWith("Date and time downloaded to controller : " & tag & " <<"))
        b.Get(Browser.Site & "Upload/Upload.aspx?DA=CV")
        PickAndStart(b, gone, tag)
        Assert.Equal("RedirectTimer", RunJob(b))
        log = ResultLog(b, "Upload/UploadStatusResult.aspx")
        Assert.Contains(log, Function(row) row.StartsWith("No link to controller : " & gone & " <<") AndAlso row.EndsWith(">> Fail"))
        Assert.Contains("Read from controller : " & tag & " : <Version> OK", log)
    End Sub
End Class
