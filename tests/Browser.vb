' Drives the started site as a browser does: GET a page, post its form back with the hidden
' fields (__VIEWSTATE, __EVENTVALIDATION...) and the clicked control's name, follow redirects,
' keep the session cookie. Db reads the database behind the SQL Server stand-in.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Browser
    Public Const Site As String = "http://127.0.0.1:8080/"
    Private ReadOnly client As HttpClient
    Public Property Url As String
    Public Property Html As String = ""
    Public Property Status As Integer

    Public Sub New()
        Dim handler As New HttpClientHandler With {.CookieContainer = New System.Net.CookieContainer(), .AllowAutoRedirect = True}
        client = New HttpClient(handler) With {.Timeout = TimeSpan.FromSeconds(90)}
    End Sub

    ' Logs in on Login.aspx, in the language picked from its list if one is given; the page the site
    ' lands on is then in Html.
    Public Function Login(Optional user As String = "admin", Optional password As String = "admin", Optional language As String = Nothing) As String
        [Get](Site & "Login.aspx")
        If language IsNot Nothing Then Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", Name("cboLanguage")}, {"__EVENTARGUMENT", ""}, {Name("cboLanguage"), language}})
        Return Click(Name("btnLogin"), New Dictionary(Of String, String) From {{Name("txtUserName"), user}, {Name("txtPass"), password}})
    End Function

    Public Function [Get](path As String) As String
        Return Send(New HttpRequestMessage(HttpMethod.Get, Resolve(path)))
    End Function

    ' Posts the current page's form with its hidden and filled fields, the given values over them.
    Public Function Post(values As Dictionary(Of String, String)) As String
        Dim form = Fields()
        For Each kv In values
            form(kv.Key) = kv.Value
        Next
        Dim req As New HttpRequestMessage(HttpMethod.Post, Resolve(FormAction()))
        req.Content = New FormUrlEncodedContent(form)
        Return Send(req)
    End Function

    ' Posts to a URL with the session cookie, as a page's script does, leaving the page as it is.
    Public Function Fetch(path As String) As Integer
        Return CInt(client.PostAsync(Resolve(path), New StringContent("")).Result.StatusCode)
    End Function

    ' Clicks a submit control by its name (UniqueID), with other fields set.
    Public Function Click(name As String, Optional values As Dictionary(Of String, String) = Nothing) As String
        Dim v = If(values, New Dictionary(Of String, String))
        v(name) = If(Value(name), "x")
        Return Post(v)
    End Function

    ' The full name of the first field whose name ends with the given ID (as ASP.NET prefixes it).
    Public Function Name(id As String) As String
        For Each m As Match In Regex.Matches(Html, "name=""([^""]*)""")
            Dim n = System.Net.WebUtility.HtmlDecode(m.Groups(1).Value)
            If n = id OrElse n.EndsWith("$" & id) Then Return n
        Next
        Throw New Xunit.Sdk.XunitException("no field " & id & " on " & Url & " (" & Status & ")")
    End Function

    Public Function Value(name As String) As String
        Dim f = Fields()
        Return If(f.ContainsKey(name), f(name), Nothing)
    End Function

    ' The input, select and textarea fields of the page with their current values.
    Public Function Fields() As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Html, "<input\b[^>]*>", RegexOptions.IgnoreCase)
            Dim tag = m.Value
            Dim n = Attr(tag, "name")
            If n Is Nothing Then Continue For
            Dim t = If(Attr(tag, "type"), "text").ToLower()
            If t = "submit" OrElse t = "button" OrElse t = "image" OrElse t = "file" Then Continue For
            If (t = "checkbox" OrElse t = "radio") AndAlso Not Regex.IsMatch(tag, "\bchecked\b", RegexOptions.IgnoreCase) Then Continue For
            d(n) = If(Attr(tag, "value"), If(t = "checkbox", "on", ""))
        Next
        For Each m As Match In Regex.Matches(Html, "<select\b([^>]*)>(.*?)</select>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim n = Attr("<x " & m.Groups(1).Value & ">", "name")
            If n Is Nothing Then Continue For
            Dim opts = Regex.Matches(m.Groups(2).Value, "<option\b[^>]*>", RegexOptions.IgnoreCase)
            For Each o As Match In opts
                If d.ContainsKey(n) AndAlso Not Regex.IsMatch(o.Value, "\bselected\b", RegexOptions.IgnoreCase) Then Continue For
                d(n) = If(Attr(o.Value, "value"), "")
            Next
        Next
        For Each m As Match In Regex.Matches(Html, "<textarea\b([^>]*)>(.*?)</textarea>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim n = Attr("<x " & m.Groups(1).Value & ">", "name")
            If n IsNot Nothing Then d(n) = System.Net.WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        Return d
    End Function

    Private Function FormAction() As String
        Dim m = Regex.Match(Html, "<form\b[^>]*>", RegexOptions.IgnoreCase)
        Dim a = If(m.Success, Attr(m.Value, "action"), Nothing)
        Return If(String.IsNullOrEmpty(a), Url, a)
    End Function

    Private Shared Function Attr(tag As String, attrName As String) As String
        Dim m = Regex.Match(tag, "\s" & attrName & "\s*=\s*(""([^""]*)""|'([^']*)')", RegexOptions.IgnoreCase)
        If Not m.Success Then Return Nothing
        Return System.Net.WebUtility.HtmlDecode(If(m.Groups(2).Success, m.Groups(2).Value, m.Groups(3).Value))
    End Function

    Private Function Resolve(path As String) As String
        If path.StartsWith("http") Then Return path
        Dim baseUri = If(Url, Site)
        Return New Uri(New Uri(baseUri), path).ToString()
    End Function

    Private Function Send(req As HttpRequestMessage, Optional again As Boolean = False) As String
        Dim resp = client.SendAsync(req).Result
        Url = resp.RequestMessage.RequestUri.ToString()
        Status = CInt(resp.StatusCode)
        Html = resp.Content.ReadAsStringAsync().Result
        ' Mono's System.Web now and then fails a request in Page.ProcessRequest with this error of its
        ' own (a thread abort that the request itself did not raise); the failed request is sent once
        ' more, as a user would reload.
        If Status = 500 AndAlso Not again AndAlso Html.Contains("Unable to reset abort because no abort was requested") Then
            Return Send(New HttpRequestMessage(resp.RequestMessage.Method, resp.RequestMessage.RequestUri) With {.Content = resp.RequestMessage.Content}, True)
        End If
        ' A page that answers with a script sending the browser elsewhere is followed, as a browser does.
        Dim go = Regex.Match(Html, "<script>\s*window\.location\s*=\s*'([^']+)';\s*</script>")
        If go.Success Then Return Send(New HttpRequestMessage(HttpMethod.Get, Resolve(go.Groups(1).Value)))
        Return Html
    End Function
End Class

' The steps the page tests share: a tag of their own, a logged-in browser on a page, a form's
' fields by their IDs and the grid row that shows a text.
Public Module Pages
    Public Function NewTag(prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    Public Function LoggedIn(page As String, Optional user As String = "admin", Optional password As String = "admin", Optional language As String = Nothing) As Browser
        Dim b As New Browser()
        b.Login(user, password, language)
        b.Get(Browser.Site & page)
        Assert.Equal(200, b.Status)
        Return b
    End Function

    ' Field IDs and values in turn; names that start with "__" (__EVENTTARGET...) are taken as they are.
    Public Function Form(b As Browser, ParamArray pairs() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i = 0 To pairs.Length - 2 Step 2
            d(If(pairs(i).StartsWith("__"), pairs(i), b.Name(pairs(i)))) = pairs(i + 1)
        Next
        Return d
    End Function

    ' The visible index of the grid row showing the text in a cell, paging the grid until it is there.
    Public Function RowOf(b As Browser, text As String, Optional grid As String = "DataGrid") As String
        Dim uid = b.Name(grid & "$FR")
        uid = uid.Substring(0, uid.Length - 3)
        For page = 1 To 500
            For Each m As Match In Regex.Matches(b.Html, "<tr[^>]*data-vi=""(\d+)""[^>]*>(.*?)</tr>", RegexOptions.Singleline)
                If Regex.IsMatch(m.Groups(2).Value, ">\s*" & Regex.Escape(text) & "\s*<") Then Return m.Groups(1).Value
            Next
            If Not b.Html.Contains("#PAGE:" & page) Then Exit For
            b.Post(New Dictionary(Of String, String) From {{"__EVENTTARGET", uid}, {"__EVENTARGUMENT", "#PAGE:" & page}})
        Next
        Return Nothing
    End Function

    ' Whether the page shows its popup (a div whose id ends in _Popup, not hidden).
    Public Function PopupShown(b As Browser) As Boolean
        Dim m = Regex.Match(b.Html, "<div[^>]*id=""[^""]*_Popup""[^>]*>")
        Return m.Success AndAlso Not m.Value.Contains("display:none")
    End Function
End Module

' Reads and writes the database behind the SQL Server stand-in (PostgreSQL).
Public Module Db
    ' the tests' own database, as test.sh starts the site on it
    Public ReadOnly Connection As String = "Host=127.0.0.1;Username=postgres;Password=postgres;Database=" & If(Environment.GetEnvironmentVariable("DATABASE_NAME"), "accesscontrol_test")

    Public Function Scalar(sql As String, ParamArray args() As Object) As Object
        Using cn As New Npgsql.NpgsqlConnection(Connection)
            cn.Open()
            Using cmd As New Npgsql.NpgsqlCommand(sql, cn)
                For i = 0 To args.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, args(i))
                Next
                Dim r = cmd.ExecuteScalar()
                Return If(r Is DBNull.Value, Nothing, r)
            End Using
        End Using
    End Function

    Public Sub Execute(sql As String, ParamArray args() As Object)
        Using cn As New Npgsql.NpgsqlConnection(Connection)
            cn.Open()
            Using cmd As New Npgsql.NpgsqlCommand(sql, cn)
                For i = 0 To args.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, args(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ' A random unit number in [low, high) that no controller has yet.
    Public Function FreeUnit(low As Integer, high As Integer) As String
        Dim unit As String
        Do
            unit = CStr(New Random().Next(low, high))
        Loop While CLng(Scalar("SELECT count(*) FROM controller WHERE unitno = @p0", unit)) > 0
        Return unit
    End Function
End Module
