''' <summary>
''' Talks HTTP to the site that ./site.sh serves at SITE_URL, signed in as the sample accounts of
''' src/App_Data/SecurityAdmins.xml.
''' </summary>
Public Class ImportSuccessPageTests

    ''' <summary>
    ''' SITE_URL picks the site under test; when it is unset, If falls back to the local address.
    ''' </summary>
    Private Shared ReadOnly PageUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080") & "/admin/users/importsuccess.aspx"

    ''' <summary>
    ''' Each client has its own cookie container, so the session cookie, and with it the
    ''' Session("UserID") the page sets on the first request, carries over to later requests.
    ''' Redirects are not followed, so tests can read the 302 and its Location.
    ''' </summary>
    Private Shared Function SignedIn(ByVal account As String) As HttpClient
        Dim client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer()})
        ' The account name is sent with an empty password, as "name:" in Base64.
        client.DefaultRequestHeaders.Authorization = New Headers.AuthenticationHeaderValue("Basic", Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(account & ":")))
        Return client
    End Function

    <Fact>
    Public Sub SecurityAdministratorSeesTheResult()
        Using client As HttpClient = SignedIn("alice")
            Dim response As HttpResponseMessage = client.GetAsync(PageUrl & "?Successes=12").Result
            Dim page As String = response.Content.ReadAsStringAsync().Result
            Assert.Equal(HttpStatusCode.OK, response.StatusCode)
            Assert.Contains("Import Successful", page)
            Assert.Contains("all '12' records were successfully added", page)
            Assert.Contains(">Continue</a>", page)
            Assert.Matches("<head[^>]*>[\s\S]*font-family: Tahoma, Arial, sans-serif; font-size: 12px;[\s\S]*</head>", page)

            ' %26 arrives as "1&2", and the page is expected to HTML-encode it as 1&amp;2.
            Assert.Contains("all '1&amp;2' records", client.GetStringAsync(PageUrl & "?Successes=1%262").Result)

            ' Markup in Successes is expected to be refused without rendering the page.
            response = client.GetAsync(PageUrl & "?Successes=%3Cb%3E").Result
            Assert.False(response.IsSuccessStatusCode)
            Assert.DoesNotContain("Import Successful", response.Content.ReadAsStringAsync().Result)
        End Using
    End Sub

    ''' <summary>
    ''' An empty account still sends a header (":" in Base64), but its identity has an empty name
    ''' and is not authenticated. The page path is URL-encoded with lowercase %2f.
    ''' </summary>
    <Theory>
    <InlineData("carol", "/error/nonsecurityadmin.aspx")>
    <InlineData("bob", "/error/nonsecurityadmin.aspx")>
    <InlineData("", "/logon.aspx?ReturnUrl=%2fadmin%2fusers%2fimportsuccess.aspx")>
    Public Sub AnyoneElseIsSentAway(ByVal account As String, ByVal location As String)
        Using client As HttpClient = SignedIn(account)
            Dim response As HttpResponseMessage = client.GetAsync(PageUrl & "?Successes=12").Result
            Assert.Equal(HttpStatusCode.Found, response.StatusCode)
            Assert.Equal(location, response.Headers.Location.OriginalString)
            Assert.DoesNotContain("Import Successful", response.Content.ReadAsStringAsync().Result)
        End Using
    End Sub

    <Fact>
    Public Sub ContinueReturnsToUserAccounts()
        Using client As HttpClient = SignedIn("alice")
            Dim page As String = client.GetStringAsync(PageUrl & "?Successes=3").Result
            Dim fields As New Dictionary(Of String, String)
            ' The hidden fields, such as view state, are sent back HTML-decoded so the postback is
            ' accepted as one from the rendered page.
            For Each field As Match In Regex.Matches(page, "<input type=""hidden"" name=""(\w+)"" id=""\w+"" value=""([^""]*)""")
                fields(field.Groups(1).Value) = WebUtility.HtmlDecode(field.Groups(2).Value)
            Next
            ' __EVENTTARGET makes the server raise the event as if the Continue link had posted
            ' back.
            fields("__EVENTTARGET") = "ContinueButton"
            Dim response As HttpResponseMessage = client.PostAsync(PageUrl & "?Successes=3", New FormUrlEncodedContent(fields)).Result
            Assert.Equal(HttpStatusCode.Found, response.StatusCode)
            ' Location may be relative, so it is resolved against the page URL before its path is
            ' compared.
            Assert.Equal("/admin/users/default.aspx", New Uri(New Uri(PageUrl), response.Headers.Location).AbsolutePath)
        End Using
    End Sub

End Class
