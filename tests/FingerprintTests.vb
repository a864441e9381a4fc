' Fingerprint devices: the biometric utility of project Main (fingerprintUtility.aspx, one job
' per brand as Table39_35 sets it, run by its progress bar) and the enrolment pages of project vsASP3.
' Devices go into Table43 with Db.Execute, at 127.0.0.1 on a port (or Virdi terminal id) no other
' test uses, so each test has its own device in the stand-ins the site process keeps.
Public Class FingerprintTests

    Private Shared ReadOnly Rnd As New Random()

    ' Sets the brand for the test and gives back the one that stood before.
    Private Shared Function SetBrand(brand As String) As String
        Dim old = CStr(Db.Scalar("SELECT table39_35 FROM table39"))
        Db.Execute("UPDATE table39 SET table39_35 = @p0", brand)
        Return old
    End Function

    ' An active device of its own; the name is what the utility's device list shows.
    Private Shared Function NewDevice(Optional ip As String = "127.0.0.1") As String
        Dim name = "FP" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Db.Execute("INSERT INTO table43 VALUES (@p0, @p1, @p2, '', '1', @p3)", name, ip, CStr(Rnd.Next(20000, 60000)), CStr(Rnd.Next(1000, 30000)))
        Return name
    End Function

    ' A card user with a template in Table47; the card number, unless given, is random and
    ' zero-padded to 10 digits.
    Private Shared Function NewCard(template As String, Optional fpMode As Integer = 0, Optional card As String = Nothing) As String
        If card Is Nothing Then card = Rnd.Next(1000000, 9999999).ToString("0000000000")
        Db.Execute("INSERT INTO carddb (cardno, name, pincardno, fpmode) VALUES (@p0, @p1, '4321', @p2)", card, "Holder " & card, fpMode)
        If template IsNot Nothing Then Db.Execute("INSERT INTO table47 VALUES (@p0, @p1, 1, '1', @p2, NULL)", card, "Holder " & card, template)
        Return card
    End Function

    Private Shared Function Utility() As Browser
        Dim b As New Browser()
        b.Login()
        b.Get(Browser.Site & "fingerprintUtility.aspx")
        Assert.Equal(200, b.Status)
        Return b
    End Function

    ' Ticks the named devices, picks the job, selects the grid rows of the given cards and
    ' presses Start; the page then lists what the job reported.
    Private Shared Function Run(b As Browser, job As String, devices As String(), Optional cards As String() = Nothing, Optional eraseDb As Boolean = False) As String
        b.Get(Browser.Site & "fingerprintUtility.aspx")
        Dim v As New Dictionary(Of String, String) From {{b.Name("rblJob"), job}}
        For Each d In devices
            Dim m = Regex.Match(b.Html, "name=""([^""]*ChkBoxController\$\d+)"" value=""([^""]*)"" /><label[^>]*>" & d & " \(")
            Assert.True(m.Success, "device " & d & " not listed")
            v(m.Groups(1).Value) = m.Groups(2).Value
        Next
        If cards IsNot Nothing Then
            v(b.Name("DataGrid$SEL")) = String.Join(",", cards.Select(Function(c) Regex.Match(b.Html, "data-vi=""(\d+)""[^>]*>\s*<td>(?:(?!</tr>).)*?<td>" & c & "</td>", RegexOptions.Singleline).Groups(1).Value))
        End If
        If eraseDb Then v(b.Name("chkDelete")) = "on"
        b.Click(b.Name("btnStart"), v)
        Assert.Equal(200, b.Status)
        Return b.Html
    End Function

    ' What a read from the devices reports for each card it reads.
    Private Shared Function Read(card As String) As String
        Return "Reading Templete No : &lt;" & card & "&gt;"
    End Function

    ' The rows of the grid after a read from the devices.
    Private Shared Function Grid(html As String) As String
        Return html.Substring(html.IndexOf("DataGrid"))
    End Function

    <Fact>
    Public Sub ZkSendAllThenReadBackAndSave()
        Dim old = SetBrand("ZK")
        Try
            Db.Execute("DELETE FROM table47")
            Dim card = NewCard("ZK-TEMPLATE-0")
            Dim dev = NewDevice()
            Dim b = Utility()
            Assert.Contains("Success download fingerprint to device &lt;127.0.0.1&gt;", Run(b, "Download", {dev}))
            Db.Execute("DELETE FROM table47")
            Dim html = Run(b, "UploadSave", {dev})
            Assert.Contains("Device : &lt;127.0.0.1&gt; Connected !", html)
            Assert.Contains(card, Grid(html))
            Assert.Equal("ZK-TEMPLATE-0", CStr(Db.Scalar("SELECT table47_05 FROM table47 WHERE table47_01 = @p0", card)))
        Finally
            SetBrand(old)
        End Try
    End Sub

    <Fact>
    Public Sub ZkSendSelectedThenDeleteSelectedFromDeviceAndDatabase()
        Dim old = SetBrand("ZK")
        Try
            Db.Execute("DELETE FROM table47")
            Dim keep = NewCard("ZK-KEEP")
            Dim card = NewCard("ZK-SEL")
            Dim dev = NewDevice()
            Dim b = Utility()
            Assert.Contains("Reading Templete No : &lt;" & card & "&gt;", Run(b, "DownloadSelected", {dev}, {card}))
            Dim html = Run(b, "Upload", {dev})
            Assert.Contains(card, Grid(html))
            Assert.DoesNotContain(keep, Grid(html))
            Assert.Contains("Success to delete Fingerprint Templates : &lt;" & card & "&gt;", Run(b, "ClearSelected", {dev}, {card}, True))
            Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM table47 WHERE table47_01 = @p0", card)))
            Assert.Equal(1L, CLng(Db.Scalar("SELECT count(*) FROM table47 WHERE table47_01 = @p0", keep)))
            Assert.DoesNotContain(card, Grid(Run(b, "Upload", {dev})))
        Finally
            SetBrand(old)
        End Try
    End Sub

    <Fact>
    Public Sub ZkSendCardUsersThenClearAllAndTheDatabase()
        Dim old = SetBrand("ZK")
        Try
            Dim card = NewCard(Nothing)
            Dim dev = NewDevice()
            Dim b = Utility()
            Run(b, "DownloadUser", {dev})
            Assert.Contains(Read(card), Run(b, "Upload", {dev}))
            NewCard("ZK-GONE")
            Assert.Contains("Success clear All Fingerprint Templates On This Device", Run(b, "Clear", {dev}, Nothing, True))
            Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM table47")))
            Assert.DoesNotContain(Read(card), Run(b, "Upload", {dev}))
        Finally
            SetBrand(old)
        End Try
    End Sub

    ' ZK user ids are Integers: a card number above 2147483647 goes out under an id mapped from it,
    ' with its card user and with its templates. Two cards 8192 apart, whose Doubles share their low
    ' bytes, stay two users on the terminal, sent as card users or with their templates.
    <Fact>
    Public Sub ZkSendsTakeCardNumbersAboveTheIntegerRange()
        Dim old = SetBrand("ZK")
        Try
            Db.Execute("DELETE FROM table47")
            Dim first = 8600000000L + Rnd.Next(0, 1000000000)
            Dim cards = {NewCard("ZK-BIG", 0, CStr(first)), NewCard("ZK-BIG", 0, CStr(first + 8192))}
            Dim users = NewDevice(), templates = NewDevice()
            Dim b = Utility()
            Assert.Contains(Read(cards(0)), Run(b, "DownloadUser", {users}))
            Assert.Contains("Success download fingerprint to device &lt;127.0.0.1&gt;", Run(b, "Download", {templates}))
            For Each dev In {users, templates}
                For Each card In cards
                    Run(b, "Upload", {dev})
                    Assert.True(RowOf(b, card) IsNot Nothing, card & " is not on " & dev)
                Next
            Next
        Finally
            SetBrand(old)
        End Try
    End Sub

    ' Stop, pressed while the send runs, ends it after the template in hand; the page answers.
    <Fact>
    Public Sub ZkSendStoppedWhileItRunsEndsEarly()
        Dim old = SetBrand("ZK")
        Try
            Db.Execute("DELETE FROM table47")
            For i = 1 To 8
                NewCard("ZK-TEMPLATE-" & i)
            Next
            Dim dev = NewDevice()
            Dim b = Utility()
            Dim stopUrl = Regex.Match(b.Html, "fetch\('([^']+)'").Groups(1).Value
            Dim send = Task.Run(Function() Run(b, "Download", {dev}))
            Threading.Thread.Sleep(3000)
            Assert.Equal(200, b.Fetch(stopUrl))
            Assert.True(send.Wait(TimeSpan.FromSeconds(20)))
            Assert.InRange(Regex.Matches(b.Html, "Success download fingerprint").Count, 1, 7)
        Finally
            SetBrand(old)
        End Try
    End Sub

    <Fact>
    Public Sub NoDeviceTickedOrUnreachableDeviceIsReported()
        Dim old = SetBrand("ZK")
        Try
            Dim far = NewDevice("10.255.255.1")
            Dim b = Utility()
            Assert.Contains("No device selected to proceed !", Run(b, "Download", {}))
            Assert.Contains("Fail to connect Device : .&lt;10.255.255.1&gt;", Run(b, "Upload", {far}))
        Finally
            SetBrand(old)
        End Try
    End Sub

    <Fact>
    Public Sub VirdiSendReadBackSaveAndDelete()
        Dim old = SetBrand("VIRDI")
        Try
            Db.Execute("DELETE FROM table47")
            Dim card = NewCard("VIRDI-FIR-1", 2)
            Dim dev = NewDevice()
            Dim b = Utility()
            Assert.DoesNotContain("DownloadUser", b.Html)
            Run(b, "DownloadSelected", {dev}, {card})
            Db.Execute("DELETE FROM table47 WHERE table47_01 = @p0", card)
            Dim html = Run(b, "UploadSave", {dev})
            Assert.Contains(Read(card), html)
            Assert.Equal("VIRDI-FIR-1", CStr(Db.Scalar("SELECT table47_05 FROM table47 WHERE table47_01 = @p0", card)))
            Assert.Contains("Success to delete Fingerprint Templates On This Device : &lt;" & card & "&gt;", Run(b, "ClearSelected", {dev}, {card}))
            Run(b, "DownloadSelected", {dev}, {card})
            Assert.Contains("Success to clear All Fingerprint Templates On This Device", Run(b, "Clear", {dev}))
        Finally
            SetBrand(old)
        End Try
    End Sub

    ' Virdi user ids are Integers too: two cards 8192 apart stay two users, and deleting one
    ' deletes that one only.
    <Fact>
    Public Sub VirdiSendAndDeleteTakeCardNumbersAboveTheIntegerRange()
        Dim old = SetBrand("VIRDI")
        Try
            Db.Execute("DELETE FROM table47")
            Dim first = 8600000000L + Rnd.Next(0, 1000000000)
            Dim cards = {NewCard("VIRDI-BIG", 2, CStr(first)), NewCard("VIRDI-BIG", 2, CStr(first + 8192))}
            Dim ids = cards.Select(Function(c) (CLng(c) And &HFFFFFFFFL).ToString("0000000000")).ToArray()
            Dim dev = NewDevice()
            Dim b = Utility()
            Run(b, "Download", {dev})
            Dim html = Run(b, "Upload", {dev})
            Assert.Contains(Read(ids(0)), html)
            Assert.Contains(Read(ids(1)), html)
            Run(b, "ClearSelected", {dev}, {cards(0)})
            html = Run(b, "Upload", {dev})
            Assert.DoesNotContain(Read(ids(0)), html)
            Assert.Contains(Read(ids(1)), html)
        Finally
            SetBrand(old)
        End Try
    End Sub

    <Fact>
    Public Sub SupremaEnrolThenReadBackSendAndClear()
        Dim old = SetBrand("SUPREMA")
        Try
            Dim card = NewCard(Nothing)
            Dim dev = NewDevice()
            Dim b As New Browser()
            b.Login()
            b.Get(Browser.Site & "FingerPrintRegisterS.aspx")
            Dim row = CStr(Db.Scalar("SELECT count(*) FROM carddb WHERE cardno < @p0", card))
            Dim device = Regex.Match(b.Html, "<option[^>]*value=""([^""]*)""[^>]*>" & dev & " ").Groups(1).Value
            b.Click(b.Name("btnSave"), New Dictionary(Of String, String) From {{b.Name("DataGrid$FR"), row}, {b.Name("cboDevice"), device}})
            Assert.Contains("Holder " & card, b.Html)
            Dim template = CStr(Db.Scalar("SELECT table47_05 FROM table47 WHERE table47_01 = @p0", card))
            Assert.Equal(2048, template.Length)

            b = Utility()
            Assert.DoesNotContain("ClearSelected", b.Html)
            Assert.Contains(card, Grid(Run(b, "Upload", {dev})))
            Assert.Contains("Clear All Fingerprint Templates On This Device : &lt;127.0.0.1&gt;", Run(b, "Clear", {dev}))
            Assert.DoesNotContain(card, Grid(Run(b, "Upload", {dev})))
            ' A template whose first 384 bytes add up past 65535 goes out too (the sum wraps).
            Db.Execute("DELETE FROM table47")
            Dim high = NewCard(Convert.ToBase64String(Enumerable.Repeat(CByte(255), 1536).ToArray()))
            Dim card2 = NewCard(template)
            Run(b, "Download", {dev})
            Dim html = Grid(Run(b, "Upload", {dev}))
            Assert.Contains(high, html)
            Assert.Contains(card2, html)
            ' A template too short for its checksum ends the reader's run, and the bar says why.
            Db.Execute("DELETE FROM table47")
            NewCard(Convert.ToBase64String(New Byte(9) {}))
            Assert.Contains("Index was outside the bounds of the array.", Run(b, "Download", {dev}))
        Finally
            SetBrand(old)
        End Try
    End Sub

    <Fact>
    Public Sub SupremaEnrolOnUnreachableDeviceStoresNothing()
        Dim card = NewCard(Nothing)
        Dim dev = NewDevice("10.255.255.1")
        Dim b As New Browser()
        b.Login()
        b.Get(Browser.Site & "FingerPrintRegisterS.aspx")
        Dim row = CStr(Db.Scalar("SELECT count(*) FROM carddb WHERE cardno < @p0", card))
        Dim device = Regex.Match(b.Html, "<option[^>]*value=""([^""]*)""[^>]*>" & dev & " ").Groups(1).Value
        b.Click(b.Name("btnSave"), New Dictionary(Of String, String) From {{b.Name("DataGrid$FR"), row}, {b.Name("cboDevice"), device}})
        Assert.Equal(200, b.Status)
        Assert.Equal(0L, CLng(Db.Scalar("SELECT count(*) FROM table47 WHERE table47_01 = @p0", card)))
    End Sub

    ' The browser captures the scans on these pages; the server lists the card holders to pick from
    ' and answers the template post.
    <Fact>
    Public Sub EnrolmentPagesListCardHoldersAndTheEngineReplies()
        Dim card = NewCard(Nothing)
        Dim first = CStr(Db.Scalar("SELECT cardno FROM carddb ORDER BY cardno LIMIT 1"))
        Dim b As New Browser()
        b.Login()
        For Each page In {"FingerPrintRegister.aspx", "FingerPrintRegisterV.aspx"}
            b.Get(Browser.Site & page)
            Assert.Equal(200, b.Status)
            Assert.Contains("<td>" & first & "</td>", b.Html)
        Next
        b.Get(Browser.Site & "EnrollTemplateEngine.aspx?CardNo=" & card & "&Tmp=10101010")
        Assert.Contains("help.. i am replying", b.Html)
    End Sub

    ' Save posts the card chosen in the grid and the scans the reader's control left in the hidden
    ' fields to EnrollTemplateEngine.aspx, which stores them for the card; with no scan, nothing.
    <Fact>
    Public Sub EnrolmentSaveStoresTheScansForTheChosenCard()
        Dim b As New Browser()
        b.Login()
        Dim save = Function(page As String, scan As String) As Object
                       Dim card = NewCard(Nothing)
                       b.Get(Browser.Site & page)
                       Dim row = CStr(Db.Scalar("SELECT count(*) FROM carddb WHERE cardno < @p0", card))
                       b.Click(b.Name("btnSave"), New Dictionary(Of String, String) From {{b.Name("DataGrid$FR"), row}, {b.Name("fingerprinttemplate1"), scan}, {b.Name("fingerprinttemplate2"), scan & "2"}})
                       Assert.Equal(200, b.Status)
                       Return Db.Scalar("SELECT table47_02 || '|' || table47_05 || '|' || table47_06 FROM table47 WHERE table47_01 = @p0", card)
                   End Function
        Assert.Matches("^Holder \d+\|SCAN-A\|SCAN-A2$", save("FingerPrintRegister.aspx", "SCAN-A"))
        Assert.Matches("^Holder \d+\|SCAN-B\|SCAN-B2$", save("FingerPrintRegisterV.aspx", "SCAN-B"))
        Assert.Null(save("FingerPrintRegister.aspx", ""))
    End Sub

    ' With no licence the Suprema device count allows none: the device list page refuses to add
    ' one, so the utility has no Suprema device to run a job on.
    <Fact>
    Public Sub WithoutLicenceNoSupremaDeviceCanBeAdded()
        Dim old = SetBrand("SUPREMA")
        Try
            Db.Execute("UPDATE tblglobalutility SET tblglobalutility_14 = ''")
            Dim before = CLng(Db.Scalar("SELECT count(*) FROM table43"))
            Dim b As New Browser()
            b.Login()
            b.Get(Browser.Site & "Door/FingerprintDevice.aspx")
            b.Click(b.Name("buttonAdd"))
            Assert.Contains("reach the Max unit of Fingerprint Controller", b.Html)
            Assert.Equal(before, CLng(Db.Scalar("SELECT count(*) FROM table43")))
            Assert.Contains("No device selected to proceed !", Run(b, "Upload", {}))
        Finally
            SetBrand(old)
        End Try
    End Sub

End Class
