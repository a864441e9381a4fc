' The test and diagnostic pages (TESTFOLDER, and those of vsASP3), each run as far as its code goes.
Public Class DiagnosticTests
    ' Opens the page whatever it answers: some of these pages end in an error the test expects.
    Private Shared Function LoggedIn(path As String) As Browser
        Dim b As New Browser
        b.Login()
        b.Get(Browser.Site & path)
        Return b
    End Function

    ' The task runs within the request: about 50 s of half-second steps, every step listed under the bar.
    <Fact>
    Public Sub ProgressBarDemoRunsItsTaskAndThePageOpensAgain()
        Dim b = LoggedIn("TESTFOLDER/Default.aspx")
        b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", "btnStart"}})
        Assert.Contains(">The task is done!</span>", b.Html)
        Assert.Contains("width:100%", b.Html)
        Assert.Equal(49, Regex.Matches(b.Html, "<li>Half done...</li>").Count)
        ' Page_Load's Application lock is released: a second visit is served.
        b.Get(Browser.Site & "TESTFOLDER/Default.aspx")
        Assert.Equal(200, b.Status)
        Assert.Contains("btnStart", b.Html)
        ' Stop, pressed while the task runs, ends it where it stands: it is not shown as done.
        Dim stopUrl = Regex.Match(b.Html, "fetch\('([^']+)'").Groups(1).Value
        Dim run = Task.Run(Function() b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", "btnStart"}}))
        Threading.Thread.Sleep(3000)
        Assert.Equal(200, b.Fetch(stopUrl))
        Assert.True(run.Wait(TimeSpan.FromSeconds(20)))
        Assert.DoesNotContain("The task is done!", b.Html)
        Assert.Contains("width:0%", b.Html)
    End Sub

    <Fact>
    Public Sub ProgressBarInPopupRunsItsTask()
        Dim b = LoggedIn("TESTFOLDER/Default2.aspx")
        b.Click(b.Name("ASPxButton3"))
        Dim popup = b.Html.Substring(b.Html.IndexOf("id=""ASPxPopupProgress"""))
        Assert.Contains(">The task is done!</span>", popup)
        Assert.Contains("<li>Running...</li>", popup)
    End Sub

    <Fact>
    Public Sub ConnectionTestRefusesAnEmptyStringAndOpensTypedAndConfigured()
        Dim b = LoggedIn("cnntst.aspx")
        b.Click(b.Name("Button1"), New Dictionary(Of String, String) From {{b.Name("txtConn"), ""}})
        Assert.Contains("ConnectionString property has not been initialized", b.Html)
        b.Click(b.Name("Button1"), New Dictionary(Of String, String) From {{b.Name("txtConn"), "Data Source=127.0.0.1,1433;Initial Catalog=AccessControl;User ID=sa;Password=sa;Encrypt=False"}})
        Assert.Contains(">Test Success<", b.Html)
        b.Click(b.Name("Button2"), New Dictionary(Of String, String) From {{b.Name("txtConn"), ""}})
        Assert.Contains(">Test Success<", b.Html)
    End Sub

    <Fact>
    Public Sub TestFacilityKeepsTheCallbackParameterInSession()
        Dim b = LoggedIn("TestFacility.aspx")
        Dim page = b.Html
        b.Click(b.Name("ASPxButton3"))
        Assert.StartsWith("MMM<", b.Html)
        Dim p = "P" & Guid.NewGuid().ToString("N").Substring(0, 8)
        b.Html = page
        b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", "ASPxCallbackPanel1"}, {"__EVENTARGUMENT", p}})
        b.Click(b.Name("ASPxButton3"))
        Assert.StartsWith(p & "<", b.Html)
    End Sub

    <Fact>
    Public Sub CardGridIsExportedToXls()
        Dim card = "8" & New Random().Next(100000000, 999999999).ToString()
        Db.Execute("INSERT INTO CardDB (CardNo, Name, AccessLevel) VALUES (@p0, @p1, '07')", card, "Export " & card)
        Dim b = LoggedIn("TmpExportGrid.aspx")
        b.Click(b.Name("ASPxButton1"))
        Assert.StartsWith("<html>", b.Html)
        Assert.Contains("<th>Card No</th><th>Name</th><th>Access Level</th>", b.Html)
        Assert.Contains("<td>" & card & "</td><td>Export " & card & "</td><td>07</td>", b.Html)
    End Sub

    <Fact>
    Public Sub PlaybackTestSetsTheViewerVariables()
        Dim b = LoggedIn("Test.2.aspx")
        Assert.Contains("classid=""clsid:8AC35EF3-44B1-45C6-AEC4-CEC565BD84D3""", b.Html)
        Assert.Contains("avigilon.m_CameraID='22' ;", b.Html)
        Assert.Contains("var vendtime = '01/12/2015 18:53:00';", b.Html)
    End Sub

    ' The card set goes to the command server stand-in, which commands no controller.
    <Fact>
    Public Sub ControllerTestSetsACard()
        Dim b = LoggedIn("test.aspx")
        Dim page = b.Html
        b.Click(b.Name("btnu"))
        Assert.Equal(200, b.Status)
        b.Html = page
        b.Click(b.Name("Button5"))
        Assert.Equal(200, b.Status)
        Assert.StartsWith("Card No : -1184728255 , PIN NO : 0 , TIME ZONE : 1 , CARD STATUS : 0 , MODE : 0", b.Html)
    End Sub

    <Fact>
    Public Sub MyKadTestStopsAtWmi()
        Dim b = LoggedIn("testMykad.aspx")
        Assert.Equal(500, b.Status)
        Assert.Contains("ManagementObjectSearcher.Get", b.Html)
        Assert.Contains("testMykad.GetProcessorID", b.Html)
    End Sub

    ' The ALTER re-types MAP_02 to image, as schema.sql has it: the column and its rows stay.
    <Fact>
    Public Sub HotFixRetypesTheFloorMapColumn()
        Dim before = Db.Scalar("SELECT md5(string_agg(coalesce(encode(map_02, 'hex'), '-'), ',' ORDER BY plantag)) FROM map")
        Dim b = LoggedIn("HotFix.aspx")
        Assert.Equal("bytea", CStr(Db.Scalar("SELECT data_type FROM information_schema.columns WHERE table_name = 'map' AND column_name = 'map_02'")))
        Assert.Equal(before, Db.Scalar("SELECT md5(string_agg(coalesce(encode(map_02, 'hex'), '-'), ',' ORDER BY plantag)) FROM map"))
    End Sub

    ' No page of the program holds the control: a page made for the test holds it, then goes.
    <Fact>
    Public Sub SubjectsLayoutControlRendersInAPage()
        Dim d = AppContext.BaseDirectory
        While Not IO.Directory.Exists(IO.Path.Combine(d, "site"))
            d = IO.Path.GetDirectoryName(d.TrimEnd(IO.Path.DirectorySeparatorChar))
        End While
        Dim name = "SubjectsHost" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".aspx"
        Dim host = IO.Path.Combine(d, "site", name)
        IO.File.WriteAllText(host, "<%@ Page Language=""C#"" AutoEventWireup=""false"" %>" & vbLf &
            "<%@ Register Src=""~/ContentsLayout_Subjects.ascx"" TagName=""Subjects"" TagPrefix=""uc"" %>" & vbLf &
            "<html><body><form id=""form1"" runat=""server""><uc:Subjects ID=""Subjects1"" runat=""server"" /></form></body></html>")
        Try
            Dim b As New Browser
            b.Get(Browser.Site & name)
            Assert.Equal(200, b.Status)
            Assert.Contains("<div id=""Subjects1_ASPxRoundPanel2""", b.Html)
            Assert.Contains("<img id=""Subjects1_ASPxRoundPanel2_imgSubj""", b.Html)
            Assert.Contains("<img id=""Subjects1_ASPxRoundPanel2_imgCam""", b.Html)
            Assert.Contains("<img id=""Subjects1_ASPxRoundPanel2_imgDoor""", b.Html)
        Finally
            IO.File.Delete(host)
        End Try
    End Sub
End Class
