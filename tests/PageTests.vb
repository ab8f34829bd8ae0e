Imports System.Net
Imports System.Net.Http
Imports Xunit

Public Class PageTests

    <Fact>
    Public Sub VisitorWithoutSessionIsSentToSignInAndBack()
        ' A fresh client carries no session cookie, so the first request has no UserID.
        Dim browser = NewBrowser()
        Dim response = browser.GetAsync(PagePath).Result
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        ' The return URL is the page path encoded by HttpUtility.UrlEncode, which writes lowercase
        ' escapes, so "/" becomes "%2f".
        Assert.Equal("/logon.aspx?ReturnURL=%2fadmin%2fhostsoperatingsystems%2faddhosttype.aspx", response.Headers.Location.OriginalString)

        ' Signing in on the same client stores its session cookie, and the sign-in form sends it
        ' back to the decoded page path.
        Assert.Equal(PagePath, SignIn(browser, NewId("user-")).Headers.Location.OriginalString)
        response = browser.GetAsync(PagePath).Result
        ' The new user holds no role, so the page still redirects, now to the error page; a
        ' response without a Location header would make this line throw.
        Assert.DoesNotContain("/logon.aspx", response.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub OnlyHolderOfThePageRoleGetsThePage()
        ' Only the exact role text in PageRole gets status 200.
        Assert.Equal(HttpStatusCode.OK, SignedInWith(PageRole).GetAsync(PagePath).Result.StatusCode)
        ' A user with no roles and a user with a different role must both be sent to the same
        ' error page.
        For Each browser In {SignedInWith(), SignedInWith("PS Other Role")}
            Dim response = browser.GetAsync(PagePath).Result
            Assert.Equal(HttpStatusCode.Found, response.StatusCode)
            Assert.Equal("/error/nonsecurityadmin.aspx", response.Headers.Location.OriginalString)
        Next
    End Sub

    <Fact>
    Public Sub OpeningThePageShowsTheStyledFormWithFocusAndValidator()
        Dim browser = SignedInWith(PageRole)
        ' A desktop Chrome user agent is sent so that the focus and validator script checked below
        ' comes from one known browser rendering.
        browser.DefaultRequestHeaders.UserAgent.ParseAdd(ChromeAgent)
        Dim page = browser.GetStringAsync(PagePath).Result
        Assert.Contains("<input type=""text"" maxlength=""50"" name=""HostType"" id=""HostType""", page)
        Assert.Matches(">Save</a>[\s\S]*>Cancel</a>", page)
        ' The Web.config styling must sit inside the style element, begin with the Arial font
        ' rule, and close just before the head ends.
        Assert.Matches("<style type=""text/css"">body \{ font-family: Arial[^<]*</style></head>", page)
        Assert.Contains("WebForm_AutoFocus('HostType')", page)
        Assert.Contains("RequiredFieldValidator1.controltovalidate = ""HostType"";", page)
        Assert.Contains("RequiredFieldValidator1.errormessage = ""Host Type is a required field"";", page)
        ' The theme stylesheet and the section icon must also be served.
        Assert.Equal(HttpStatusCode.OK, browser.GetAsync("/App_Themes/stylesheet-8000.css").Result.StatusCode)
        Assert.Equal(HttpStatusCode.OK, browser.GetAsync("/images/black-hosts-os-16.png").Result.StatusCode)
    End Sub

    <Fact>
    Public Sub SaveStoresTheHostTypeAndCancelDoesNot()
        Dim browser = SignedInWith(PageRole)
        Dim saved = NewId("Type ")
        ' PostBack first opens the page for its hidden fields, then posts as if the Save link was
        ' clicked.
        Dim response = PostBack(browser, "SaveButton", saved)
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        Assert.Equal("/admin/hostsoperatingsystems/default.aspx", response.Headers.Location.OriginalString)
        ' Exactly one row, since NewId makes the value unique to this run.
        Assert.Equal(1, CountHostTypes(saved))

        Dim cancelled = NewId("Type ")
        ' Cancel redirects to the same list, but no row may be stored.
        response = PostBack(browser, "CancelButton", cancelled)
        Assert.Equal("/admin/hostsoperatingsystems/default.aspx", response.Headers.Location.OriginalString)
        Assert.Equal(0, CountHostTypes(cancelled))
    End Sub

    <Fact>
    Public Sub SaveFromVisitorWithoutSessionOrRoleStoresNothing()
        ' Each key is a client that must be turned away, mapped to where it should be sent: one
        ' has no session, the other is signed in without roles.
        Dim expected As New Dictionary(Of HttpClient, String) From {
            {NewBrowser(), "/logon.aspx?ReturnURL=%2fadmin%2fhostsoperatingsystems%2faddhosttype.aspx"},
            {SignedInWith(), "/error/nonsecurityadmin.aspx"}}
        For Each poster In expected.Keys
            Dim hostType = NewId("Type ")
            ' The form comes from a role holder's page, so its hidden fields are valid, but the
            ' other client posts it, so the session and role checks must also hold on postback.
            Dim response = PostBack(SignedInWith(PageRole), "SaveButton", hostType, poster)
            Assert.Equal(expected(poster), response.Headers.Location.OriginalString)
            Assert.Equal(0, CountHostTypes(hostType))
        Next
    End Sub

    <Fact>
    Public Sub SaveWithMarkupIsRefusedByRequestValidation()
        ' A tag in a form field trips ASP.NET request validation, which throws before the page
        ' handles the click and gives status 500.
        Dim markup = "<b>" & NewId("x") & "</b>"
        Assert.Equal(HttpStatusCode.InternalServerError, PostBack(SignedInWith(PageRole), "SaveButton", markup).StatusCode)
        Assert.Equal(0, CountHostTypes(markup))
    End Sub

End Class
