' Card holders, visitors, temporary cards and the visitor and transaction reports (projects Card and
' Transaction), driven through the site as a user reaches them after logging in.
Public Class CardTests
    ''' <summary>
    ''' One generator shared by every test in the class; calls that use it go through SyncLock on
    ''' it, since Random is not safe to call from several threads and xUnit may run tests in
    ''' parallel.
    ''' </summary>
    Private Shared ReadOnly Rnd As New Random()

    ' A card number no other test uses.
    Private Shared Function NewCardNo() As String
        SyncLock Rnd
            ' Next gives a nine-digit number below 999999999, and the format pads it to ten
            ' digits, e.g. 123456789 becomes "0123456789", the padded form the tests look up in
            ' carddb; numbers are random, so clashes between tests are unlikely rather than
            ' impossible.
            Return Format(Rnd.Next(100000000, 999999999), "0000000000")
        End SyncLock
    End Function

    ' The visible index of the grid row that shows the text, paging the grid (a postback) until
    ' the row is on the page.
    Private Shared Function RowOf(b As Browser, text As String, Optional grid As String = "DataGrid") As String
        ' b.Name resolves the grid's focused-row field, and dropping its last three characters
        ' ("$FR") leaves the grid's UniqueID, the postback target the pager uses.
        Dim uid = b.Name(grid & "$FR")
        uid = uid.Substring(0, uid.Length - 3)
        ' The page count bounds the search so a grid whose pager never runs out cannot loop
        ' forever.
        For page = 1 To 500
            ' Each data row carries its visible index in data-vi; Singleline lets the lazy body
            ' span line breaks, and the lazy match stops at the row's own closing tag.
            For Each m As Match In Regex.Matches(b.Html, "<tr[^>]*data-vi=""(\d+)""[^>]*>(.*?)</tr>", RegexOptions.Singleline)
                ' The first row whose markup contains the text wins, so a text that also occurs
                ' inside another row's values can pick that row instead.
                If m.Groups(2).Value.Contains(text) Then Return m.Groups(1).Value
            Next
            ' With no "#PAGE:n" argument in the markup there is no further page to ask for, so the
            ' search ends and fails below.
            If Not b.Html.Contains("#PAGE:" & page) Then Exit For
            ' Posts the pager argument as the grid's client would; the browser stays on whichever
            ' page held the row, so a following click posts from that page with that index.
            b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", uid}, {"__EVENTARGUMENT", "#PAGE:" & page}})
        Next
        Throw New Xunit.Sdk.XunitException(text & " is not in the grid on " & b.Url)
    End Function

    ''' <summary>
    ''' Pairs the posted name of a control, looked up from its short id, with a value, so form keys
    ''' carry the page's naming-container prefixes.
    ''' </summary>
    Private Shared Function Field(b As Browser, id As String, value As String) As KeyValuePair(Of String, String)
        Return New KeyValuePair(Of String, String)(b.Name(id), value)
    End Function

    ''' <summary>
    ''' Later pairs with the same key overwrite earlier ones.
    ''' </summary>
    Private Shared Function Form(ParamArray pairs() As KeyValuePair(Of String, String)) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each p In pairs
            d(p.Key) = p.Value
        Next
        Return d
    End Function

    ''' <summary>
    ''' Opens the card list, starts an add and saves the edit form; the browser is returned on the
    ''' page the save leads to.
    ''' </summary>
    Private Shared Function AddCardThroughSite(name As String, cardNo As String) As Browser
        Dim b = LoggedIn("Card/CardUserView.aspx")
        b.Click(b.Name("buttonAdd"))
        Assert.EndsWith("Card/EditCardUser.aspx", b.Url)
        ' CStr(Val(...)) drops the leading zero, e.g. "0123456789" is posted as "123456789", so
        ' the site itself must pad the number back to the ten digits the callers query.
        b.Click(b.Name("BtnAdd"), Form(Field(b, "TxtName", name), Field(b, "TxtCardNo", CStr(Val(cardNo))), Field(b, "TxtCardPinNo", "1234"), Field(b, "TxtCompany", "Acme")))
        Return b
    End Function

    ''' <summary>
    ''' Writes the card straight to carddb, without the site's checks or audit, active and with
    ''' access level '01'.
    ''' </summary>
    Private Shared Sub AddCardInDb(cardNo As String, name As String)
        Db.Execute("INSERT INTO carddb (cardno, name, accesslevel, pincardno, status, nonexpired) VALUES (@p0, @p1, '01', '0', true, true)", cardNo, name)
    End Sub

    <Fact>
    Public Sub AddCardHolderPadsTheNumberAndOffersTheDownload()
        Dim card = NewCardNo()
        Dim b = AddCardThroughSite("Add " & card, card)
        ' The prompt shown after a successful save; its presence means the card was accepted.
        Assert.Contains("Download the card to the controllers", b.Html)
        Assert.Equal("Add " & card, DbText("SELECT name FROM carddb WHERE cardno = @p0", card))
        Assert.Equal("Acme", DbText("SELECT carddb_09 FROM carddb WHERE cardno = @p0", card))
        ' Yes in the popup hands the card over to the download page.
        b.Click(b.Name("ASPxButton2"))
        Assert.EndsWith("Download/DownloadStatus.aspx", b.Url)
    End Sub

    <Fact>
    Public Sub SavingACardNeedsANameAndANewNumber()
        Dim card = NewCardNo()
        Dim b = LoggedIn("Card/CardUserView.aspx")
        b.Click(b.Name("buttonAdd"))
        b.Click(b.Name("BtnAdd"), Form(Field(b, "TxtName", ""), Field(b, "TxtCardNo", card)))
        Assert.Contains("Please enter the name.", b.Html)
        ' A number with a letter is refused before any database check.
        b.Click(b.Name("BtnAdd"), Form(Field(b, "TxtName", "X"), Field(b, "TxtCardNo", "12a")))
        Assert.Contains("must be numeric", b.Html)
        ' The card is added only after the form is open, so the duplicate check must read the
        ' database at save time.
        AddCardInDb(card, "Taken")
        b.Click(b.Name("BtnAdd"), Form(Field(b, "TxtName", "X"), Field(b, "TxtCardNo", card)))
        Assert.Contains("already exist in our card profile", b.Html)
        ' The refused save leaves the one row inserted above and no second one.
        Assert.Equal(1L, DbCount("SELECT count(*) FROM carddb WHERE cardno = @p0", card))
    End Sub

    <Fact>
    Public Sub EditCardHolderStoresThePhotoAndAuditsTheChange()
        Dim card = NewCardNo()
        AddCardInDb(card, "Before " & card)
        Dim b = LoggedIn("Card/CardUserView.aspx")
        ' RowOf may page the grid first; the focused-row index posted is the one from the page
        ' where the card was found.
        b.Click(b.Name("buttonEdit"), Form(Field(b, "DataGrid$FR", RowOf(b, card))))
        Assert.EndsWith("Card/EditCardUser.aspx", b.Url)
        ' A card with no photo shows the placeholder image.
        Assert.Contains("webimage/nophoto.jpg", b.Html)
        ' The photo preview script finds the file field by its id within the round panels.
        Dim fileId = Regex.Match(b.Html, "Image\.SetImageUrl\(document\.getElementById\('([^']+)'\)").Groups(1).Value
        ' Proves the id the preview script looks for is on an actual file input.
        Assert.Matches("<input type=""file""[^>]* id=""" & fileId & """", b.Html)
        ' The placeholder picture serves as a real image to upload.
        Dim photo = IO.File.ReadAllBytes(IO.Path.Combine(SiteDir(), "webimage", "nophoto.jpg"))
        ' The photo travels as base64 in the ImageData field.
        b.Click(b.Name("BtnAdd"), Form(Field(b, "TxtName", "After " & card), Field(b, "ImageData", Convert.ToBase64String(photo))))
        Assert.Equal("After " & card, DbText("SELECT name FROM carddb WHERE cardno = @p0", card))
        ' The audit text must match exactly, naming the card and both the old and the new name.
        Assert.Equal(1L, DbCount("SELECT count(*) FROM tblaudittrial WHERE aaction = @p0", "Update Card : (" & card & ") Card Name Changed From Before " & card & " to After " & card))
        ' PostgreSQL's base64 encoding breaks its output into lines with newlines, which are
        ' removed before decoding.
        Dim stored = Convert.FromBase64String(Db.Scalar("SELECT encode(photo, 'base64') FROM carddb WHERE cardno = @p0", card).Replace(vbLf, ""))
        ' Only the first photo.Length stored bytes are compared with the upload.
        Assert.Equal(photo, stored.Take(photo.Length).ToArray())
        b.Get(Browser.Site & "Card/CardUserView.aspx")
        b.Click(b.Name("buttonEdit"), Form(Field(b, "DataGrid$FR", RowOf(b, card))))
        ' Once a photo is stored, the editor points at the image page for this card instead of the
        ' placeholder.
        Assert.Contains("GetImage.aspx?CardNo=" & card, b.Html)
        b.Get("GetImage.aspx?CardNo=" & card)
        Assert.StartsWith(ChrW(&HFFFD), b.Html)
    End Sub

    <Fact>
    Public Sub EditCardHolderRenumberedInTheSameSaveKeepsThePhoto()
        Dim card = NewCardNo()
        Dim card2 = NewCardNo()
        AddCardInDb(card, "Renumber " & card)
        Dim b = LoggedIn("Card/CardUserView.aspx")
        b.Click(b.Name("buttonEdit"), Form(Field(b, "DataGrid$FR", RowOf(b, card))))
        ' One post both renumbers the card and sends a three-byte photo, so the photo must be
        ' written under the new number.
        b.Click(b.Name("BtnAdd"), Form(Field(b, "TxtCardNo", CStr(Val(card2))), Field(b, "ImageData", "AQID")))
        ' length(photo) of 3 under the new number shows the photo followed the card rather than
        ' staying with, or being lost with, the old number.
        Assert.Equal(3L, DbCount("SELECT length(photo) FROM carddb WHERE cardno = @p0", card2))
    End Sub

    <Fact>
    Public Sub CardInUseAsTemporaryCardCannotBeEdited()
        Dim card = NewCardNo()
        AddCardInDb(card, "Temp " & card)
        ' A temporary card whose original is this card; its dates do not matter to the check.
        Db.Execute("INSERT INTO tbltempcard (oricardno, tempcardno, registerdate, expirydate) VALUES (@p0, @p1, now(), now())", card, NewCardNo())
        Dim b = LoggedIn("Card/CardUserView.aspx")
        b.Click(b.Name("buttonEdit"), Form(Field(b, "DataGrid$FR", RowOf(b, card))))
        ' The editor is not opened; the list page is shown again with the message.
        Assert.EndsWith("Card/CardUserView.aspx", b.Url)
        Assert.Contains("Temporary card found", b.Html)
    End Sub

    <Fact>
    Public Sub DeleteCardHoldersHandsThemToTheDownloadPage()
        Dim card = NewCardNo()
        AddCardInDb(card, "Gone " & card)
        Dim b = LoggedIn("Card/CardUserView.aspx")
        ' The confirm button with an empty selection must be refused before anything is deleted.
        b.Click(b.Name("ASPxButton1"), Form(Field(b, "DataGrid$SEL", "")))
        Assert.Contains("Please select the cards to delete.", b.Html)
        b.Click(b.Name("buttonDelete"))
        ' $SEL carries the selected rows' visible indices.
        b.Click(b.Name("ASPxButton1"), Form(Field(b, "DataGrid$SEL", RowOf(b, card))))
        Assert.EndsWith("Download/DownloadStatus.aspx", b.Url)
        ' The audit text must match exactly, including the two spaces before "Access Lvl".
        Assert.Equal(1L, DbCount("SELECT count(*) FROM tblaudittrial WHERE aaction = @p0", "Delete Card : " & card & " (Gone " & card & ")  Access Lvl : 01"))
        ' Back on the list, the session's CDC codes show which cards went.
        b.Get(Browser.Site & "Card/CardUserView.aspx")
        Assert.Contains("Card No : '" & card & "' successfull removed from system.", b.Html)
    End Sub

    <Fact>
    Public Sub BatchAddRegistersARangeOfCards()
        ' CLng drops the leading zero so the range ends can be computed.
        Dim first = CLng(NewCardNo())
        Dim b = LoggedIn("Card/CardUserView.aspx")
        b.Click(b.Name("buttonBatchAdd"))
        ' Start above end, here first+2 to first, must be refused.
        b.Click(b.Name("BtnAdd"), Form(Field(b, "TxtName", "Batch"), Field(b, "TxtCardNo", CStr(first + 2)), Field(b, "txtCardNo2", CStr(first)), Field(b, "TxtCardPinNo", "0")))
        Assert.Contains("Please enter the valid card range", b.Html)
        b.Click(b.Name("BtnAdd"), Form(Field(b, "TxtName", "Batch"), Field(b, "TxtCardNo", CStr(first)), Field(b, "txtCardNo2", CStr(first + 2)), Field(b, "TxtCardPinNo", "0")))
        Assert.EndsWith("Card/CardUserView.aspx", b.Url)
        ' Both ends are padded to ten digits, so the string comparison of BETWEEN orders them like
        ' numbers; first to first+2 inclusive is three cards.
        Assert.Equal(3L, DbCount("SELECT count(*) FROM carddb WHERE cardno BETWEEN @p0 AND @p1", Format(first, "0000000000"), Format(first + 2, "0000000000")))
    End Sub

    <Fact>
    Public Sub CardListExportsToPdfAndXls()
        Dim card = NewCardNo()
        AddCardInDb(card, "Export " & card)
        Dim b = LoggedIn("Card/CardUserView.aspx")
        ' Fails here if the card is not listed, and leaves the grid on the page holding it before
        ' the export.
        RowOf(b, card)
        b.Click(b.Name("buttonExpXls"))
        Assert.Contains("Export " & card, b.Html)
        ' The export answered with a file, so the list page is loaded again before the next
        ' button.
        b.Get("CardUserView.aspx")
        b.Click(b.Name("ButtonExpPdf"))
        ' A PDF file starts with this signature.
        Assert.StartsWith("%PDF", b.Html)
    End Sub

    <Fact>
    Public Sub CardListSearchesByName()
        Dim card = NewCardNo()
        AddCardInDb(card, "Findme " & card)
        Dim b = LoggedIn("Card/CardUserView.aspx")
        ' The grid's UniqueID, the target for the filter callback.
        Dim grid = b.Name("DataGrid$FR").Replace("$FR", "")
        ' The filter value is lower case while the stored name starts with "Findme", so the search
        ' must ignore case.
        b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", grid}, {"__EVENTARGUMENT", "#FILTER"}, {b.Name("DataGrid$F$Name"), "findme " & card}})
        ' Exactly one data row is left after filtering.
        Assert.Single(Regex.Matches(b.Html, "<tr[^>]*data-vi="))
        Assert.Equal("0", RowOf(b, card))
    End Sub

    <Fact>
    Public Sub CardHolderIsSyncedToTheFvmsVisitorDatabase()
        Dim card = NewCardNo(), checkedIn = NewCardNo()
        ' The check-in record stores the number without leading zeros.
        Db.Execute("INSERT INTO vis_visitorcheckinrecord (cardno, checkindatetime) VALUES (@p0, now())", CStr(CLng(checkedIn)))
        ' Turns the visitor-database sync on and points it at a database on this machine; the
        ' setting is shared, so other tests running meanwhile see it on too.
        Db.Execute("UPDATE table39 SET table39_41 = 'TRUE', table39_42 = 'Data Source=127.0.0.1,1433;Initial Catalog=FVMS;User ID=sa;Password=sa;Encrypt=False'")
        Try
            ' A number that is checked in as a visitor is refused as a card holder.
            Dim b = AddCardThroughSite("Visiting " & checkedIn, checkedIn)
            Assert.Contains("already exist in our visitor card profile", b.Html)
            ' The same form is saved again with a fresh number, IC and company.
            b.Click(b.Name("BtnAdd"), Form(Field(b, "TxtName", "Fvms " & card), Field(b, "TxtCardNo", card), Field(b, "TxtIc", "IC" & card), Field(b, "TxtCompany", "Co " & card)))
            ' The card holder appears as staff, keyed by the IC number.
            Assert.Equal("Fvms " & card, DbText("SELECT staffname FROM vis_staff WHERE icno = @p0", "IC" & card))
            Assert.Equal(1L, DbCount("SELECT count(*) FROM vis_company WHERE companyname = @p0", "Co " & card))
        Finally
            ' Runs even when an assertion fails, so the sync does not stay on for later tests.
            Db.Execute("UPDATE table39 SET table39_41 = 'FALSE'")
        End Try
    End Sub

    <Fact>
    Public Sub VisitorAddEditAndCheckOut()
        Dim card = NewCardNo()
        Dim b = LoggedIn("Card/VisitorView.aspx")
        b.Click(b.Name("buttonAdd"))
        Assert.EndsWith("Card/EditVisitor.aspx", b.Url)
        b.Click(b.Name("BtnEdit"), Form(Field(b, "txtName", "")))
        Assert.Contains("Please enter the visitor name.", b.Html)
        ' A card holder's number is refused, also while no visitor is on record.
        Dim held = NewCardNo()
        AddCardInDb(held, "Held " & held)
        ' Empties the visitor table so the check is shown to rely on carddb, not on visitor rows.
        Db.Execute("DELETE FROM visitordetails")
        b.Click(b.Name("BtnEdit"), Form(Field(b, "txtName", "Visitor " & held), Field(b, "txtCardNo", held), Field(b, "txtCardPinNo", "0")))
        Assert.Contains("already exists in the card or visitor database", b.Html)
        b.Click(b.Name("BtnEdit"), Form(Field(b, "txtName", "Visitor " & card), Field(b, "txtCardNo", card), Field(b, "txtCardPinNo", "0"), Field(b, "txtVisitPurpose", "Meeting")))
        Assert.Contains("Download the visitor card", b.Html)
        ' The visitor's card is written to table12 under its number.
        Assert.Equal("Visitor " & card, DbText("SELECT table12_03 FROM table12 WHERE table12_01 = @p0", card))
        ' Edit keeps the purpose of the visit.
        b.Get("VisitorView.aspx")
        b.Click(b.Name("buttonEdit"), Form(Field(b, "DataGrid$FR", RowOf(b, card))))
        ' Only the company is posted; the other fields keep the values the page already holds.
        b.Click(b.Name("BtnEdit"), Form(Field(b, "txtCompany", "GuestCo")))
        Assert.Equal("GuestCo", DbText("SELECT company FROM visitordetails WHERE cardno = @p0", card))
        ' The purpose saved at the add survives the edit.
        Assert.Equal("Meeting", DbText("SELECT visitordetails_13 FROM visitordetails WHERE cardno = @p0", card))
        ' Delete (check out) goes to the download page with the VDC code.
        b.Get("VisitorView.aspx")
        ' Delete with a focused row goes straight to the download page with no confirm step.
        b.Click(b.Name("buttonDelete"), Form(Field(b, "DataGrid$FR", RowOf(b, card))))
        Assert.EndsWith("Download/DownloadStatus.aspx", b.Url)
        Assert.Equal(1L, DbCount("SELECT count(*) FROM tblaudittrial WHERE aaction = @p0", "Delete Card : " & card))
    End Sub

    <Fact>
    Public Sub VisitorPhotoAndBadgePreview()
        Dim card = NewCardNo()
        Db.Execute("INSERT INTO visitordetails (cardno, name, photo) VALUES (@p0, 'Pic', @p1)", card, New Byte() {&HFF, &HD8, &HFF, &HE0, 1, 2})
        ' The first character is U+FFFD, so the page answers with image bytes rather than markup.
        Dim b = LoggedIn("Card/GetVImage.aspx?CardNo=" & card)
        Assert.StartsWith(ChrW(&HFFFD), b.Html)
        b.Get("VisitorView.aspx")
        ' The callback panel's UniqueID is written out here rather than looked up.
        b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", "ctl00$ContentPlaceMain$ASPxCallbackPanel1"}, {"__EVENTARGUMENT", "7"}})
        Assert.Contains("Badge/SG.jpg", b.Html)
    End Sub

    <Fact>
    Public Sub TemporaryCardIssueEditAndReturn()
        Dim staff = NewCardNo(), temp = NewCardNo()
        AddCardInDb(staff, "Staff " & staff)
        Dim b = LoggedIn("Card/TemporaryCardView.aspx")
        b.Click(b.Name("buttonAdd"))
        ' Saving before a staff member is chosen is refused.
        b.Click(b.Name("BtnAdd"))
        Assert.Contains("Please enter the staff detail for temporary card", b.Html)
        ' The staff member is picked in the lookup grid, whose fields are named DataGridClient.
        b.Click(b.Name("btnLUOk"), Form(Field(b, "DataGridClient$FR", RowOf(b, staff, "DataGridClient"))))
        ' Choosing the staff member fills the name from carddb.
        Assert.Equal("Staff " & staff, b.Value(b.Name("txtName")))
        b.Click(b.Name("BtnAdd"), Form(Field(b, "txtTempCardNo", temp)))
        Assert.Contains("Download the temporary card", b.Html)
        Assert.Equal(temp, DbText("SELECT tempcardno FROM tbltempcard WHERE oricardno = @p0", staff))
        ' OK on the download prompt moves to the download page.
        b.Click(b.Name("btnOKOK"))
        Assert.EndsWith("Download/DownloadStatus.aspx", b.Url)
        ' A second temporary card for the same staff is refused.
        b.Get(Browser.Site & "Card/TemporaryCardView.aspx")
        b.Click(b.Name("buttonAdd"))
        ' The staff number is posted straight into the original-card field instead of being
        ' picked.
        b.Click(b.Name("BtnAdd"), Form(Field(b, "txtOriCardNo", staff), Field(b, "txtTempCardNo", NewCardNo())))
        Assert.Contains("already apply the temporary card", b.Html)
        ' Return: the list hands the card to the download page (CDTC).
        b.Get("TemporaryCardView.aspx")
        b.Click(b.Name("buttonDelete"), Form(Field(b, "DataGrid$FR", RowOf(b, temp))))
        Assert.EndsWith("Download/DownloadStatus.aspx", b.Url)
    End Sub

    <Fact>
    Public Sub TemporaryAccessLevelIssueAndCancel()
        ' A random level number, from 300 to 998, used as a string.
        Dim staff = NewCardNo(), level = CStr(Rnd.Next(300, 999))
        AddCardInDb(staff, "Access " & staff)
        ' A temporary access level on DOOR1 with time zone '01' for the form to offer.
        Db.Execute("INSERT INTO accessnotmptbl (accessnocarddbtmp, accesscontrollertmp, tzno, accessnotmptbl_01) VALUES (@p0, 'DOOR1', '01', 'Temp level')", level)
        Dim b = LoggedIn("Card/TemporaryCardAccessView.aspx")
        b.Click(b.Name("buttonAdd"))
        b.Click(b.Name("btnLUOk"), Form(Field(b, "DataGridClient$FR", RowOf(b, staff, "DataGridClient"))))
        ' The level is chosen by the value inserted above.
        b.Click(b.Name("BtnAdd"), Form(Field(b, "cboTempAccessLevel", level)))
        Assert.Contains("Download the temporary access level", b.Html)
        ' The issued level is stored against the staff card.
        Assert.Equal(level, DbText("SELECT tempaccesslevel FROM tbltempaccesslevel WHERE oricardno = @p0", staff))
        b.Get("TemporaryCardAccessView.aspx")
        b.Click(b.Name("buttonDelete"), Form(Field(b, "DataGrid$FR", RowOf(b, staff))))
        Assert.EndsWith("Download/DownloadStatus.aspx", b.Url)
    End Sub

    <Fact>
    Public Sub ReservedCardsAddBatchAndDelete()
        Dim first = CLng(NewCardNo())
        Dim b = LoggedIn("Card/TemporaryCardReserv.aspx")
        b.Click(b.Name("buttonAdd"))
        b.Click(b.Name("btnSaveCard"), Form(Field(b, "TxtCardNo", "")))
        Assert.Contains("Please enter the card no.", b.Html)
        b.Click(b.Name("buttonBatchAdd"))
        ' Batch mode saves every number from first to first+1 inclusive, two cards.
        b.Click(b.Name("btnSaveCard"), Form(Field(b, "TxtCardNo", CStr(first)), Field(b, "txtCardNo2", CStr(first + 1))))
        Assert.Equal(2L, DbCount("SELECT count(*) FROM tbltempcardreserv WHERE cardno BETWEEN @p0 AND @p1", Format(first, "0000000000"), Format(first + 1, "0000000000")))
        ' Both rows' indices, comma-joined, form a multiple selection.
        Dim sel = RowOf(b, Format(first, "0000000000")) & "," & RowOf(b, Format(first + 1, "0000000000"))
        b.Click(b.Name("buttonDelete"), Form(Field(b, "DataGrid$SEL", sel)))
        ' The confirm posts the same selection again; only then are the rows removed.
        b.Click(b.Name("btnRealDelete"), Form(Field(b, "DataGrid$SEL", sel)))
        Assert.Equal(0L, DbCount("SELECT count(*) FROM tbltempcardreserv WHERE cardno BETWEEN @p0 AND @p1", Format(first, "0000000000"), Format(first + 1, "0000000000")))
    End Sub

    <Fact>
    Public Sub VisitorReportShowsVisitsBetweenTwoDatesAndExports()
        Dim card = NewCardNo()
        ' A visit on 2019/03/05 at 10:00 in the visitor history table.
        Db.Execute("INSERT INTO visitordetailstmp (cardno, name, visitordetails_11, visitordetails_12) VALUES (@p0, @p1, '2019/03/05', '10:00:00')", card, "Report " & card)
        Dim b = LoggedIn("Card/VisitorReportView.aspx")
        ' 3/1 to 3/10 includes the visit on 3/5.
        b.Click(b.Name("btnOk"), Form(Field(b, "StartDate", "3/1/2019"), Field(b, "EndDate", "3/10/2019")))
        Assert.EndsWith("Card/VisitorReportDetail.aspx", b.Url)
        Assert.Contains("Report " & card, b.Html)
        b.Click(b.Name("ASPxButton1"))
        Assert.Contains("Report " & card, b.Html)
        b.Get("VisitorReportView.aspx")
        ' A range starting 3/6 falls after the visit, so it must not be listed.
        b.Click(b.Name("btnOk"), Form(Field(b, "StartDate", "3/6/2019"), Field(b, "EndDate", "3/10/2019")))
        Assert.DoesNotContain("Report " & card, b.Html)
    End Sub

    Private Shared Sub AddTransaction(card As String, trDate As String, trTime As String, code As String, door As String)
        ' The code goes into both transaction and trcode; unit '1' and name 'T' are fixed.
        Db.Execute("INSERT INTO tbltransaction (trdate, trtime, cardno, unitno, transaction, trcode, trcontroller, trname, type) VALUES (@p0, @p1, @p2, '1', @p3, @p3, @p4, 'T', 0)", trDate, trTime, card, code, door)
    End Sub

    <Fact>
    Public Sub TransactionFilterShowsACardsTransactionsAndDeletesOne()
        Dim card = NewCardNo()
        AddTransaction(card, "2019/04/02", "08:00:00", "CI", "DOOR1")
        AddTransaction(card, "2019/04/02", "18:00:00", "CO", "DOOR1")
        Dim b = LoggedIn("Transaction/TransactionFilter.aspx")
        ' Filtering by access level with none chosen is refused.
        b.Click(b.Name("btnOk"), Form(Field(b, "chkFilterByGroup", "on"), Field(b, "cboGroupNo", "")))
        Assert.Contains("Please choose the access level to filter by.", b.Html)
        b.Get("TransactionFilter.aspx")
        ' One day and a card range of just this card.
        b.Click(b.Name("btnOk"), Form(Field(b, "StartDate", "4/2/2019"), Field(b, "EndDate", "4/2/2019"), Field(b, "chkNoFilter", "on"), Field(b, "cboStartCardNo", card), Field(b, "cboEndCardNo", card)))
        Assert.EndsWith("Transaction/TransactionViewer.aspx", b.Url)
        ' (?!</tr>) keeps each match within one row, so the count is of rows showing the card:
        ' two.
        Assert.Equal(2, Regex.Matches(b.Html, "<tr[^>]*data-vi=""\d+""[^>]*>((?!</tr>).)*" & card, RegexOptions.Singleline).Count)
        ' Focuses the evening row, the only one at 18:00 in this single-card view.
        b.Click(b.Name("btnDelete"), Form(Field(b, "DataGrid$FR", RowOf(b, "18:00:00"))))
        ' Confirms the delete, leaving only the 08:00 row.
        b.Click(b.Name("ASPxButton4"))
        Assert.Equal(1L, DbCount("SELECT count(*) FROM tbltransaction WHERE cardno = @p0", card))
        ' A company whose name holds "Order" is still sorted by time.
        Dim other = NewCardNo()
        Db.Execute("INSERT INTO carddb (cardno, name, carddb_09) VALUES (@p0, 'T', @p1)", other, "Order " & other)
        ' Inserted evening first, so insertion order differs from time order.
        AddTransaction(other, "2019/04/02", "18:00:00", "CO", "DOOR1")
        AddTransaction(other, "2019/04/02", "08:00:00", "CI", "DOOR1")
        b.Get("TransactionFilter.aspx")
        b.Click(b.Name("btnOk"), Form(Field(b, "StartDate", "4/2/2019"), Field(b, "EndDate", "4/2/2019"), Field(b, "chkFilterByCompany", "on"), Field(b, "cboCompany", "Order " & other)))
        ' The 08:00 row must be present and come before the 18:00 row in the markup.
        Assert.InRange(b.Html.IndexOf("08:00:00"), 0, b.Html.IndexOf("18:00:00"))
    End Sub

    <Fact>
    Public Sub TransactionViewerPlaybackOpensTheCameraPage()
        Dim card = NewCardNo()
        AddTransaction(card, "2019/04/03", "08:00:00", "CI", "DOOR1")
        Dim b = LoggedIn("Transaction/TransactionFilter.aspx")
        b.Click(b.Name("btnOk"), Form(Field(b, "StartDate", "4/3/2019"), Field(b, "EndDate", "4/3/2019"), Field(b, "chkNoFilter", "on"), Field(b, "cboStartCardNo", card), Field(b, "cboEndCardNo", card)))
        b.Click(b.Name("btnPopPlayBack"), Form(Field(b, "DataGrid$FR", RowOf(b, card))))
        ' CamServer M: a reachable server opens the playback page, else the page says the server is lost.
        Assert.Matches("window\.open\('\.\./CamPlayBack\.aspx'|Lost Connection to Milestone Server", b.Html)
    End Sub

    <Fact>
    Public Sub Hr2000ExportsOneDaysEntriesAndExits()
        Dim card = NewCardNo()
        AddTransaction(card, "2019/05/07", "08:30:00", "CI", "DOOR1")
        ' "C0", with a zero, unlike "CI" above.
        AddTransaction(card, "2019/05/07", "09:30:00", "C0", "DOOR1")
        AddTransaction(card, "2019/05/07", "10:30:00", "XX", "DOOR1")
        Dim b = LoggedIn("Transaction/HR2000.aspx")
        ' Sets the day to export, then the other button produces the file.
        b.Click(b.Name("ASPxButton2"), Form(Field(b, "StartDate", "5/7/2019")))
        b.Click(b.Name("ASPxButton1"))
        ' The date is written day first, 2019/05/07 becoming 07/05/2019; the fourth field is 1 for
        ' CI and 0 for C0.
        Assert.Contains(card & ",07/05/2019,08:30:00,1,1", b.Html)
        Assert.Contains(card & ",07/05/2019,09:30:00,0,1", b.Html)
        ' The row with code "XX" is left out of the export.
        Assert.DoesNotContain("10:30:00", b.Html)
    End Sub

    Private Shared Function DbCount(sql As String, ParamArray args() As Object) As Long
        ' The arguments go to Db.Scalar as one array, and the count comes back as a Long.
        Return CLng(Db.Scalar(sql, args))
    End Function

    Private Shared Function DbText(sql As String, ParamArray args() As Object) As String
        Return Db.Scalar(sql, args)
    End Function

    Private Shared Function SiteDir() As String
        ' Starts from the test binaries' folder and climbs until a folder holds "site".
        Dim d = AppContext.BaseDirectory
        ' A null d, reached once the search climbs past the root, ends the loop.
        While d IsNot Nothing AndAlso Not IO.Directory.Exists(IO.Path.Combine(d, "site"))
            ' The trailing separator is trimmed so GetDirectoryName returns the parent and not the
            ' same folder.
            d = IO.Path.GetDirectoryName(d.TrimEnd(IO.Path.DirectorySeparatorChar))
        End While
        Return IO.Path.Combine(d, "site")
    End Function
End Class
