Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports Npgsql

' Drives the site that the test command started, as a browser would, and reads its database.
Public Module Site

    ''' <summary>
    ''' Must match, in lowercase, the path encoded into the ReturnURL that the tests expect.
    ''' </summary>
    Public Const PagePath As String = "/admin/hostsoperatingsystems/addhosttype.aspx"
    ''' <summary>
    ''' Exact role text, ampersand included, granted to users who may open the page.
    ''' </summary>
    Public Const PageRole As String = "PS Host Types & Operating Systems"
    Public Const ChromeAgent As String = "Mozilla/5.0 (X11; Linux x86_64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/120.0.0.0 Safari/537.36"

    Public Function NewBrowser() As HttpClient
        ' Redirects are not followed, so tests can read each 302 and its Location; each client has
        ' its own cookie container and thus its own session.
        Dim handler As New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer()}
        ' The port comes from the PORT environment variable, or 8080 when it is unset.
        Return New HttpClient(handler) With {.BaseAddress = New Uri("http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080"))}
    End Function

    Public Function NewId(prefix As String) As String
        ' Takes 12 of the 32 hex digits, so NewId("Type ") gives "Type " followed by 12 hex
        ' characters.
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function

    Public Function SignIn(browser As HttpClient, userId As String) As HttpResponseMessage
        Dim form As New FormUrlEncodedContent(New Dictionary(Of String, String) From {{"UserID", userId}})
        ' Uri.EscapeDataString writes uppercase escapes ("%2F"), which the server decodes back to
        ' PagePath.
        Return browser.PostAsync("/logon.aspx?ReturnURL=" & Uri.EscapeDataString(PagePath), form).Result
    End Function

    ' A browser signed in as a new user who holds the given security-admin roles.
    Public Function SignedInWith(ParamArray roles As String()) As HttpClient
        ' Each call makes a new user, so role rows from other tests never apply.
        Dim userId As String = NewId("user-")
        For Each role As String In roles
            ' Grants are written straight to the database through Execute's Value and Role
            ' parameters; with no roles, the user has no rows.
            Execute("INSERT INTO SecurityAdminRoles (UserID, Role) VALUES (@Value, @Role)", userId, role)
        Next
        Dim browser As HttpClient = NewBrowser()
        ' The sign-in response is discarded, because only the session cookie it sets is needed.
        SignIn(browser, userId)
        Return browser
    End Function

    ' Opens the page, then posts it back as the browser does when the named link is clicked; with a
    ' poster, that other browser sends the form.
    Public Function PostBack(browser As HttpClient, eventTarget As String, hostType As String, Optional poster As HttpClient = Nothing) As HttpResponseMessage
        Dim page As String = browser.GetStringAsync(PagePath).Result
        Dim fields As New Dictionary(Of String, String)
        ' Expects the attribute order type, name, id, value as rendered, and collects fields such
        ' as view state; HtmlDecode undoes the attribute encoding.
        For Each field As Match In Regex.Matches(page, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]*"" value=""([^""]*)""")
            fields(field.Groups(1).Value) = WebUtility.HtmlDecode(field.Groups(2).Value)
        Next
        ' Sets the field that __doPostBack would fill, so the server raises the named link's click
        ' event.
        fields("__EVENTTARGET") = eventTarget
        fields("HostType") = hostType
        ' Uses the poster's cookies when one is given, so the server checks that client's session,
        ' not the one that fetched the page.
        Return If(poster, browser).PostAsync(PagePath, New FormUrlEncodedContent(fields)).Result
    End Function

    Public Function CountHostTypes(hostType As String) As Long
        Return CLng(Execute("SELECT COUNT(*) FROM HostTypes WHERE HostType = @Value", hostType))
    End Function

    ' The site's own connection string, read once from src/Web.config.
    Private ReadOnly ConnectionString As String = XDocument.Load(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", "..", "src", "Web.config")).
        Descendants("connectionStrings").Elements("add").First().Attribute("connectionString").Value

    ''' <summary>
    ''' Opens a fresh connection per call and returns the first column of the first row; the Role
    ''' parameter is only added when a role is passed.
    ''' </summary>
    Private Function Execute(sql As String, value As String, Optional role As String = Nothing) As Object
        Using connection As New NpgsqlConnection(ConnectionString)
            connection.Open()
            Using command As New NpgsqlCommand(sql, connection)
                command.Parameters.AddWithValue("Value", value)
                If role IsNot Nothing Then command.Parameters.AddWithValue("Role", role)
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

End Module
