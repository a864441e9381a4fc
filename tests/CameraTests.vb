' Camera servers, cameras, card tracking and the camera viewers (project Cam and the camera pages of
' vsASP3), driven through the site as a user reaches them. Web.config has CamServer=M (Milestone), so
' the M branches run: the stand-in video server answers on 127.0.0.1 and lists "[cam1] Camera 1"
' and "[cam2] Camera 2". The players are the browser's; the tests check what the pages hand them.
Public Class CameraTests
    Private Shared ReadOnly Rnd As New Random()

    Private Shared Function Unique(prefix As String) As String
        SyncLock Rnd
            Return prefix & Rnd.Next(100000, 999999)
        End SyncLock
    End Function

    Private Shared Function Form(ParamArray pairs() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i = 0 To pairs.Length - 1 Step 2
            d(pairs(i)) = pairs(i + 1)
        Next
        Return d
    End Function

    ' The visible index of the grid row that shows the text, paging the grid until it is shown.
    Private Shared Function RowOf(b As Browser, text As String) As String
        Dim uid = b.Name("DataGrid$FR")
        uid = uid.Substring(0, uid.Length - 3)
        For page = 1 To 200
            For Each m As Match In Regex.Matches(b.Html, "<tr[^>]*data-vi=""(\d+)""[^>]*>(.*?)</tr>", RegexOptions.Singleline)
                If m.Groups(2).Value.Contains(text) Then Return m.Groups(1).Value
            Next
            If Not b.Html.Contains("#PAGE:" & page) Then Exit For
            b.Post(Form("__EVENTTARGET", uid, "__EVENTARGUMENT", "#PAGE:" & page))
        Next
        Throw New Xunit.Sdk.XunitException(text & " is not in the grid on " & b.Url)
    End Function

    ' The UniqueID of a DevExpress control, from its client object.
    Private Shared Function Uid(b As Browser, id As String) As String
        Return Regex.Match(b.Html, "dxs\.C\('[^']*" & id & "','([^']*)'\)").Groups(1).Value
    End Function

    ' Posts a callback or timer tick as the client object does.
    Private Shared Sub Raise(b As Browser, id As String)
        b.Post(Form("__EVENTTARGET", Uid(b, id), "__EVENTARGUMENT", ""))
    End Sub

    Private Shared Function TimerOn(b As Browser, name As String) As Boolean
        Return b.Html.Contains("SetEnabled(true);return o;})(new dxs.C('" & name & "'")
    End Function

    Private Shared Function Var(b As Browser, name As String) As String
        Dim m = Regex.Match(b.Html, "var " & name & " = '([^']*)'")
        Assert.True(m.Success, name & " is not set on " & b.Url)
        Return Regex.Unescape(m.Groups(1).Value)
    End Function

    ' A camera server on this machine with an entry and an exit camera, and a door that uses them.
    Private Class Site
        Public Server As String = Unique("Srv")
        Public Entry As String = Unique("CamIn")
        Public [Exit] As String = Unique("CamOut")
        Public Door As String = Unique("Door")
        Public Unit As String
        Public Card As String = Format(Rnd.Next(100000000, 999999999), "0000000000")
        Public Sub New()
            ' A unit number no other controller has: the pages find the door by it.
            Unit = FreeUnit(3000, 9999)
            Db.Execute("INSERT INTO table11 VALUES (@p0, '127.0.0.1', '8080', '8081', 'viewer', 'pw1')", Server)
            Db.Execute("INSERT INTO table16 VALUES (@p0, @p1, '3'), (@p0, @p2, '4')", Server, Entry, [Exit])
            Db.Execute("INSERT INTO controller (tagname, unitno, entrycam, exitcam, entrycam1, exitcam1) VALUES (@p0, @p1, @p2, @p3, @p2, @p3)", Door, Unit, Entry, [Exit])
        End Sub
        ' A transaction of the card at the door, in tblTransaction and (for Main's grid) tblTransactionLive.
        Public Sub Transaction(trDate As String, trTime As String, code As String, Optional live As Boolean = False)
            ' Main shows the newest 20 live rows: earlier runs' rows are cleared so this one is among them.
            If live Then Db.Execute("DELETE FROM tbltransactionlive WHERE trname = 'Watcher'")
            For Each t In If(live, {"tbltransaction", "tbltransactionlive"}, {"tbltransaction"})
                Db.Execute("INSERT INTO " & t & " (trdate, trtime, cardno, unitno, transaction, trcode, trcontroller, trname, type) VALUES (@p0, @p1, @p2, @p3, @p4, @p4, @p5, 'Watcher', 0)", trDate, trTime, Card, Unit, code, Door)
            Next
        End Sub
    End Class

    ' Main's grid with the site's live transaction focused, then the button clicked.
    Private Shared Function FromMain(s As Site, button As String) As Browser
        Dim b As New Browser()
        b.Login()
        b.Click(b.Name(button), Form(b.Name("DataGrid$FR"), RowOf(b, s.Door)))
        Return b
    End Function

    <Fact>
    Public Sub CamServerAddTestEditAndDelete()
        Dim name = Unique("Srv")
        Dim b = LoggedIn("Cam/CamServerView.aspx")
        b.Click(b.Name("BtnAdd"))
        Assert.EndsWith("Cam/CamServerEdit.aspx", b.Url)
        b.Click(b.Name("BtnEdit"), Form(b.Name("txtCamServerName"), "", b.Name("txtCamServerIP"), "127.0.0.1"))
        Assert.Contains("Please enter the camera server name.", b.Html)
        ' Test connection asks the video server: only one on this machine answers.
        Dim fields = Form(b.Name("txtCamServerName"), name, b.Name("txtCamServerIP"), "camera.invalid", b.Name("txtCamServerPort"), "80", b.Name("txtLoginID"), "op", b.Name("txtPassword"), "pw")
        b.Click(b.Name("btnTest"), fields)
        Assert.Contains("alert('Cannot connect to the camera server. ')", b.Html)
        fields(b.Name("txtCamServerIP")) = "127.0.0.1"
        b.Click(b.Name("btnTest"), fields)
        Assert.Contains("alert('Connected to the camera server. ')", b.Html)
        b.Click(b.Name("BtnEdit"), fields)
        Assert.EndsWith("Cam/CamServerView.aspx", b.Url)
        Assert.Equal("127.0.0.1|80|op|pw", CStr(Db.Scalar("SELECT table11_02 || '|' || table11_03 || '|' || table11_05 || '|' || table11_06 FROM table11 WHERE table11_01 = @p0", name)))

        b.Click(b.Name("BtnEdit"), Form(b.Name("DataGrid$FR"), RowOf(b, name)))
        Assert.Equal("127.0.0.1", b.Value(b.Name("txtCamServerIP")))
        ' The stored password is left out of the page; saved blank, it stays.
        Assert.Equal("", b.Value(b.Name("txtPassword")))
        b.Click(b.Name("BtnEdit"), Form(b.Name("txtCamServerIP"), "localhost"))
        Assert.Equal("localhost|pw", CStr(Db.Scalar("SELECT table11_02 || '|' || table11_06 FROM table11 WHERE table11_01 = @p0", name)))
        b.Click(b.Name("BtnEdit"), Form(b.Name("DataGrid$FR"), RowOf(b, name)))
        b.Click(b.Name("BtnEdit"), Form(b.Name("txtCamServerIP"), "localhost", b.Name("txtPassword"), "pw2"))
        Assert.Equal("localhost|pw2", CStr(Db.Scalar("SELECT table11_02 || '|' || table11_06 FROM table11 WHERE table11_01 = @p0", name)))

        ' Deleting the server deletes its cameras too.
        Db.Execute("INSERT INTO table16 VALUES (@p0, 'cam of deleted server', '1')", name)
        b.Click(b.Name("BtnDelete"), Form(b.Name("DataGrid$FR"), RowOf(b, name)))
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM table11 WHERE table11_01 = @p0", name)))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM table16 WHERE table16_01 = @p0", name)))
        Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM tblaudittrial WHERE aaction = @p0", "Delete Cam Server : " & name)))
    End Sub

    <Fact>
    Public Sub CameraAddFromServerListEditInPopupAndDelete()
        Dim server = Unique("Srv")
        Db.Execute("INSERT INTO table11 VALUES (@p0, '127.0.0.1', '8080', '', 'op', 'pw')", server)
        Dim b = LoggedIn("Cam/CameraView.aspx")
        b.Click(b.Name("BtnAdd"))
        Assert.EndsWith("Cam/CameraEdit.aspx", b.Url)
        b.Click(b.Name("BtnEdit"))
        Assert.Contains("Please select the camera server.", b.Html)
        ' Picking the server asks it for its cameras (the callback).
        b.Post(Form(b.Name("cboCamServer"), server, "__EVENTTARGET", Uid(b, "ASPxCallbackPanel1"), "__EVENTARGUMENT", ""))
        Dim cam1 = Regex.Match(b.Html, "<option value=""([^""]+)"">\[cam1\] Camera 1").Groups(1).Value
        Assert.NotEqual("", cam1)
        b.Click(b.Name("BtnEdit"), Form(b.Name("cboCamera"), cam1))
        Assert.EndsWith("Cam/CameraView.aspx", b.Url)
        Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM table16 WHERE table16_01 = @p0 AND table16_02 = '[cam1] Camera 1'", server)))

        ' Edit opens the camera editor window, which saves the camera id too and closes itself.
        b.Click(b.Name("BtnEdit"), Form(b.Name("DataGrid$FR"), RowOf(b, server)))
        Dim url = Regex.Match(b.Html, "Call ViewHtml2\( ""([^""]+/Cam/CameraEdit2\.aspx)""").Groups(1).Value
        b.Get(url)
        Assert.Equal(server, Regex.Match(b.Html, "<option value=""([^""]*)"" selected=""selected"">").Groups(1).Value)
        Dim cam2 = Regex.Match(b.Html, "<option value=""([^""]+)"">\[cam2\] Camera 2").Groups(1).Value
        ' Another user starting an add meanwhile leaves this edit an edit.
        Dim other = LoggedIn("Cam/CameraView.aspx")
        other.Click(other.Name("BtnAdd"))
        b.Click(b.Name("BtnEdit"), Form(b.Name("cboCamera"), cam2))
        Assert.Contains("window.close();", b.Html)
        Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM table16 WHERE table16_01 = @p0", server)))
        Assert.Equal(cam2, CStr(Db.Scalar("SELECT table16_03 FROM table16 WHERE table16_01 = @p0 AND table16_02 = '[cam2] Camera 2'", server)))

        b.Get(Browser.Site & "Cam/CameraView.aspx")
        b.Click(b.Name("BtnDelete"), Form(b.Name("DataGrid$FR"), RowOf(b, server)))
        b.Click(b.Name("ASPxButton1"))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM table16 WHERE table16_01 = @p0", server)))
    End Sub

    <Fact>
    Public Sub LiveCameraFromMainAndByCameraName()
        Dim s As New Site()
        s.Transaction("2099/01/01", "10:00:00", "C0", True)
        Dim b = FromMain(s, "BtnLive")
        Assert.Contains("window.open('LiveCam.aspx'", b.Html)
        b.Get(Browser.Site & "LiveCam.aspx")
        Assert.Equal("http://127.0.0.1:8080", Var(b, "Url"))
        Assert.Equal("viewer", Var(b, "sID"))
        Assert.Equal(s.Entry, Var(b, "sCamName"))
        ' Another operator's live view of another door leaves this operator's camera as it was.
        Dim s2 As New Site()
        s2.Transaction("2099/01/01", "10:00:00", "C0", True)
        FromMain(s2, "BtnLive")
        b.Get(Browser.Site & "LiveCam.aspx")
        Assert.Equal(s.Entry, Var(b, "sCamName"))
        ' A viewer opened before any camera was picked shows an empty player.
        Assert.Contains("value='NA:,AD:,PO:,US:,PW:,CM:1'", LoggedIn("LiveCamD.aspx").Html)
        ' Opened with a camera name, the viewers look the camera up themselves.
        b.Get(Browser.Site & "LiveCam.aspx?CamID=" & s.Exit)
        Assert.Equal(s.Exit, Var(b, "sCamName"))
        b.Get(Browser.Site & "LiveCamG.aspx?CamID=" & s.Exit)
        Assert.Equal("127.0.0.1|8080|4", Var(b, "sIP") & "|" & Var(b, "sPort") & "|" & Var(b, "sCamID"))
        b.Get(Browser.Site & "LiveCamN.aspx?CamID=" & s.Exit)
        Assert.Equal("4|pw1", Var(b, "sCamID") & "|" & Var(b, "sPassword"))
        b.Get(Browser.Site & "LiveCamA.aspx?CamID=" & s.Exit)
        Assert.Contains("avigilon.m_ipaddress='127.0.0.1';", b.Html)
        Assert.Contains("avigilon.m_CameraID='4' ;", b.Html)
        b.Get(Browser.Site & "LiveCamD.aspx?CamID=" & s.Exit)
        Assert.Contains("value='NA:" & s.Server & ",AD:127.0.0.1,PO:8080,US:dmlld2Vy,PW:cHcx,CM:1'", b.Html)
        Assert.Contains("value='NA:" & s.Exit & ",SV:" & s.Server & "'", b.Html)
        b.Get(Browser.Site & "LiveCamV.aspx?CamID=" & s.Exit)
        Assert.Matches("src=""NextivaSnapshot\.aspx\?UID=[0-9a-f-]{36}&amp;AURL=tcp://127\.0\.0\.1:8081&amp;ID=viewer&amp;PASS=pw1&amp;CAMID=4&amp;DFROM=1&amp;RND=", b.Html)
        b.Get(Browser.Site & "LiveCam_ExacqVision.aspx?CamTriID=" & s.Exit)
        Assert.Equal(s.Server & "|4|" & s.Exit, Var(b, "ServerName") & "|" & Var(b, "CameraID") & "|" & Var(b, "CameraName"))
    End Sub

    <Fact>
    Public Sub PlaybackFromTransactionViewerGivesTheTimeWindowToEachPlayer()
        Dim s As New Site()
        s.Transaction("2019/06/05", "08:15:30", "CI")
        Dim b = LoggedIn("Transaction/TransactionFilter.aspx")
        b.Click(b.Name("btnOk"), Form(b.Name("StartDate"), "6/5/2019", b.Name("EndDate"), "6/5/2019", b.Name("chkNoFilter"), "on", b.Name("cboStartCardNo"), s.Card, b.Name("cboEndCardNo"), s.Card))
        b.Click(b.Name("btnPopPlayBack"), Form(b.Name("DataGrid$FR"), RowOf(b, s.Card)))
        Assert.Contains("window.open('../CamPlayBack.aspx'", b.Html)
        b.Get(Browser.Site & "CamPlayBack.aspx")
        Assert.Equal("2019/06/05 08:15:30", Var(b, "sTime"))
        Assert.Equal(s.Exit, Var(b, "sCamName"))
        Assert.Equal("http://127.0.0.1:8080", Var(b, "Url"))
        Assert.Equal(s.Door, b.Value("txtDoor"))
        ' The other players read the same transaction and camera.
        b.Get(Browser.Site & "CamPlayBackG.aspx?Lang=en-US")
        Assert.Equal("20190605081529002|20190605081530002|8081|4", Var(b, "vstarttime") & "|" & Var(b, "vendtime") & "|" & Var(b, "sPort") & "|" & Var(b, "sCamID"))
        b.Get(Browser.Site & "CamPlayBackN.aspx?Lang=en-US")
        Assert.Equal("20190605081530|20190605081531|4|16", Var(b, "StartTime") & "|" & Var(b, "EndTime") & "|" & Var(b, "sRealCamID") & "|" & Var(b, "sCamID"))
        b.Get(Browser.Site & "CamPlayBackD.aspx")
        Assert.Contains("<param name='PlaybackInitialDateTime' value='06/05/2019 08:15:30' />", b.Html)
        Assert.Contains("<param name='AutoLoadCameras' value='NA:" & s.Exit & ",SV:" & s.Server & "' />", b.Html)
        b.Get(Browser.Site & "CamPlayBackV.aspx?Lang=en-US")
        Assert.Contains("NextivaSnapshotPlayBack.aspx?UID=", b.Html)
        Assert.Contains("CAMID=4&amp;DFROM=2019-06-05 08:15:29 AM", b.Html)
        ' Each callback shows the next second.
        Raise(b, "ASPxCallbackPanel1")
        Assert.Contains("DFROM=2019-06-05 08:15:30 AM", b.Html)
        b.Get(Browser.Site & "CamPlayBackA.aspx?Lang=en-US")
        Assert.Contains("avigilon.m_ipaddress='127.0.0.1';avigilon.m_CameraID='4' ;avigilon.RecordedDateTime='2019/06/05 08:15:30';", b.Html)
        Assert.Equal(s.Door, b.Value("txtDoor"))
    End Sub

    ' The Nextiva viewers show still images that the snapshot pages get from the video server: live,
    ' or recorded at the time CamPlaybackV steps to. The stand-in server has cameras 1 and 2.
    <Fact>
    Public Sub NextivaSnapshotsComeFromTheVideoServerLiveAndRecorded()
        Dim s As New Site()
        Db.Execute("UPDATE table16 SET table16_03 = '2' WHERE table16_02 = @p0", s.Exit)
        s.Transaction("2019/06/06", "14:15:30", "CI")
        Dim b = LoggedIn("Transaction/TransactionFilter.aspx")
        b.Click(b.Name("btnOk"), Form(b.Name("StartDate"), "6/6/2019", b.Name("EndDate"), "6/6/2019", b.Name("chkNoFilter"), "on", b.Name("cboStartCardNo"), s.Card, b.Name("cboEndCardNo"), s.Card))
        b.Click(b.Name("btnPopPlayBack"), Form(b.Name("DataGrid$FR"), RowOf(b, s.Card)))
        b.Get(Browser.Site & "CamPlayBackV.aspx?Lang=en-US")
        Dim recorded = System.Net.WebUtility.HtmlDecode(Regex.Match(b.Html, "src=""(NextivaSnapshotPlayBack\.aspx[^""]+)""").Groups(1).Value)
        Assert.Contains("CAMID=2&DFROM=2019-06-06 14:15:29 PM", recorded)
        b.Get(Browser.Site & "LiveCamV.aspx?CamID=" & s.Exit)
        Dim live = System.Net.WebUtility.HtmlDecode(Regex.Match(b.Html, "src=""(NextivaSnapshot\.aspx[^""]+)""").Groups(1).Value)
        For Each image In {recorded, live}
            b.Get(Browser.Site & image)
            Assert.Equal(200, b.Status)
            Assert.Contains("JFIF", b.Html)
        Next
    End Sub

    <Fact>
    Public Sub EntryExitWatchFromMainFollowsTheNextExit()
        Dim s As New Site()
        ' The door's second entry camera (5) and second and third exit cameras (6, 7).
        Dim cams = {Unique("CamIn"), Unique("CamOut"), Unique("CamOut")}
        Db.Execute("INSERT INTO table16 VALUES (@p0, @p1, '5'), (@p0, @p2, '6'), (@p0, @p3, '7')", s.Server, cams(0), cams(1), cams(2))
        Db.Execute("UPDATE controller SET entrycam1 = @p0, exitcam1 = @p1, exitcam2 = @p2 WHERE tagname = @p3", cams(0), cams(1), cams(2), s.Door)
        s.Transaction("2099/01/02", "09:00:00", "C0", True)
        Dim b = FromMain(s, "btnWatch")
        Assert.Contains("window.open('CamWatch.aspx'", b.Html)
        b.Get(Browser.Site & "CamWatch.aspx")
        Assert.Equal(s.Card, b.Value("txtCardNo"))
        Assert.Equal(s.Entry & "|" & s.Exit, Var(b, "sCamName") & "|" & Var(b, "sExitCam"))
        ' A card leaving: the poll sees the exit, the timer reloads the page with it.
        s.Transaction("2099/01/02", "09:30:00", "CI")
        Raise(b, "ASPxCallbackPanel1")
        Assert.True(TimerOn(b, "timer"))
        Raise(b, "timer")
        Assert.EndsWith("/CamWatch.aspx", b.Url)
        Assert.Equal("2099/01/02 09:30:00", b.Value("TxtExit"))
        Assert.Equal("2099/01/02 09:00:00", b.Value("txtEntry"))
        b.Get(Browser.Site & "CamWatchN.aspx")
        Assert.Equal("20990102090000", Var(b, "StartTime"))
        ' The entry camera's id, and the exit camera's (4) as its bit.
        Assert.Equal("3|16", Var(b, "sCamID") & "|" & Var(b, "sExitCamID"))
        ' Each pair its own: the second's entry is the page's default "axis1" (no camera), the third's is
        ' EntryCam1 as Main keeps it for the watcher.
        Assert.Equal("0|64|5|128", String.Join("|", {"sCamID1", "sExitCamID1", "sCamID2", "sExitCamID2"}.Select(Function(n) Var(b, n))))
    End Sub

    <Fact>
    Public Sub CardPhotoFromMainShowsTheCameraAndPhoto()
        Dim s As New Site()
        Db.Execute("INSERT INTO carddb (cardno, name, accesslevel, pincardno, status, nonexpired, photo) VALUES (@p0, 'Watcher', '01', '0', true, true, ''::bytea)", s.Card)
        s.Transaction("2099/01/03", "07:00:00", "CI", True)
        Dim b = FromMain(s, "btnFalcoLook")
        Assert.Contains("window.open('FalcoLook.aspx'", b.Html)
        b.Get(Browser.Site & "FalcoLook.aspx")
        Assert.Equal(s.Entry, Var(b, "sCamName"))
        Assert.Contains("src=""webimage/nophoto.jpg""", b.Html)
    End Sub

    <Fact>
    Public Sub CardTrackPagesShowTheServerAndPollWithoutACard()
        ' The track button of Live Transaction needs the video licence, so the pages are opened by
        ' their URL: no card, the first camera server, and the camera Main last chose for live view.
        Dim s As New Site()
        s.Transaction("2099/01/04", "11:00:00", "CI", True)
        Dim b = FromMain(s, "BtnLive")
        b.Get(Browser.Site & "Group/TransactionLive.aspx")
        Assert.DoesNotContain("BtnCardTrack", b.Html)
        Dim first = CStr(Db.Scalar("SELECT 'http://' || table11_02 || ':' || table11_03 FROM table11 LIMIT 1"))
        For Each page In {"CardTrack", "CardTrack2", "CardTrack3"}
            b.Get(Browser.Site & "Cam/" & page & ".aspx")
            Assert.Equal(first, Var(b, "Url"))
            Assert.Equal(s.Exit, Var(b, "sCamName"))
            Raise(b, "ASPxCallbackPanel1")
            Assert.Equal(200, b.Status)
            Assert.False(TimerOn(b, "timer"))
        Next
        For Each page In {"CardTrackN", "CardTrackD", "CamTrackN2"}
            b.Get(Browser.Site & "Cam/" & page & ".aspx")
            Assert.Equal(200, b.Status)
            Raise(b, "ASPxCallbackPanel1")
            Assert.Equal(200, b.Status)
        Next
    End Sub
End Class
