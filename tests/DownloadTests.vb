' Download to and upload from controllers (parts 013 and 006), driven through the site as a user
' reaches them after logging in. Controllers go in with Db.Execute and point at 127.0.0.1; the
' jobs run up to the creation of the TorteRix COM class, which fails on Mono (PLAN.md).
Public Class DownloadTests

    ' A controller no other test uses, reachable by every filter of Download.aspx.
    Private Shared Function NewController() As String
        Dim tag = "DL" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Db.Execute("INSERT INTO controller (tagname, unitno, controller_01, controller_02, status, alarmmode, liftmode, controller_08, controller_15) VALUES (@p0, @p1, '127.0.0.1', '1', true, true, true, true, '1')", tag, CStr(New Random().Next(1000, 9999)))
        Return tag
    End Function

    Private Shared Function LoggedIn(page As String, Optional user As String = "admin") As Browser
        Dim b As New Browser()
        b.Login(user, user)
        b.Get(Browser.Site & page)
        Assert.Equal(200, b.Status)
        Return b
    End Function

    ' Ticks the controller's row in the grid and presses the button that starts the job.
    Private Shared Sub PickAndStart(b As Browser, tag As String)
        Dim row = Regex.Matches(b.Html, "<tr[^>]*data-vi=""(\d+)""[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().First(Function(m) m.Groups(2).Value.Contains(tag))
        b.Click(b.Name("BtnEdit"), New Dictionary(Of String, String) From {{b.Name("DataGrid$SEL"), row.Groups(1).Value}})
    End Sub

    ' Posts the status page's callback, as its Start button does, and returns the timer it enables.
    Private Shared Function RunJob(b As Browser) As String
        Dim prefix = b.Name("ASPxButton2").Replace("ASPxButton2", "")
        b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", prefix & "ASPxCallbackPanel1"}, {"__EVENTARGUMENT", "Start"}})
        Return Regex.Match(b.Html, "SetEnabled\(true\);return o;\}\)\(new dxs\.C\('[^']*_(\w+)'").Groups(1).Value
    End Function

    <Fact>
    Public Sub DownloadJobRunsUpToTheCommandClientAndReportsItsFailure()
        Dim tag = NewController()
        Dim b = LoggedIn("Download/Download.aspx?DA=TimeZone")
        PickAndStart(b, tag)
        Assert.EndsWith("Download/DownloadStatus.aspx", b.Url)
        Assert.Contains("Downloading... Time Zone", b.Html)
        Db.Execute("UPDATE tblglobalutility SET tblglobalutility_15 = '0'")
        Assert.Equal("ASPxTimerErr", RunJob(b))
        Assert.Equal("1", CStr(Db.Scalar("SELECT tblglobalutility_15 FROM tblglobalutility")))
        b.Get(Browser.Site & "Info.aspx")
        Assert.Contains("ole32.dll", b.Html)
        Assert.Contains("&lt;Download&gt;", b.Html)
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
        Assert.DoesNotContain(tag, b.Html)
        b.Get(Browser.Site & "Download/Download.aspx?DA=AOAP")
        Assert.Contains(tag, b.Html)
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
        Dim b = LoggedIn("Download/Download.aspx?DA=Holiday", user)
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

    <Fact>
    Public Sub UploadJobRunsUpToTheCommandClientAndShowsItsResultPage()
        Dim tag = NewController()
        Dim b = LoggedIn("Upload/Upload.aspx?DA=CV")
        b.Click(b.Name("BtnEdit"))
        Assert.Contains("alert('Please select at least one controller.')", b.Html)
        PickAndStart(b, tag)
        Assert.EndsWith("Upload/UploadStatus.aspx", b.Url)
        Assert.Equal("ASPxTimerErr", RunJob(b))
        b.Get(Browser.Site & "Info.aspx")
        Assert.Contains("&lt;Upload&gt;", b.Html)
        b.Get(Browser.Site & "Upload/UploadStatusResult.aspx")
        Assert.Equal(200, b.Status)
        Assert.Contains("Upload Result", b.Html)
    End Sub
End Class
