Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Starts the site through start.sh on a free loopback port, serving a copy of src/ with fresh
''' databases, and stops it when the tests end.
''' </summary>
Public Class Site
    Implements IDisposable

    ''' <summary>
    ''' Each Site gets a fresh temporary folder. start.sh receives it, and Sql reads the databases
    ''' from its App_Data.
    ''' </summary>
    Public ReadOnly Folder As String = Directory.CreateTempSubdirectory("dabke").FullName
    Public ReadOnly BaseUrl As Uri
    Private ReadOnly Server As Process

    Public Sub New()
        Dim root As String = AppContext.BaseDirectory
        ' Walks up from the test binaries until a folder holding start.sh is found. Past the root,
        ' GetDirectoryName returns Nothing and Path.Combine throws.
        Do Until File.Exists(Path.Combine(root, "start.sh"))
            root = Path.GetDirectoryName(root)
        Loop
        ' Binding to port 0 lets the OS choose a free port, which is read and then released for
        ' the server.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        BaseUrl = New Uri($"http://127.0.0.1:{port}/")
        ' The argument-list form hands bash the script, port and folder as separate arguments
        ' without shell quoting.
        Server = Process.Start(New ProcessStartInfo("bash", {Path.Combine(root, "start.sh"), port.ToString(), Folder}))
        Dim deadline As Date = Date.Now.AddMinutes(5)
        ' Polls once a second for up to five minutes until the home page shows "Newest dabkas".
        ' Connection errors and failed status assertions from Send are swallowed while the server
        ' starts. Past the deadline the constructor simply returns.
        Do
            Threading.Thread.Sleep(1000)
            Try
                If New Browser(Me).Get("Default.aspx").Contains("Newest dabkas") Then Exit Do
            Catch ex As Exception
            End Try
        Loop Until Date.Now > deadline
    End Sub

    ''' <summary>Runs SQL on one of the site's databases with sqlite3 and returns what it prints.</summary>
    Public Function Sql(query As String, Optional database As String = "Dabke.db") As String
        ' The query is passed as a single argument. sqlite3 prints one line per row.
        Dim run As Process = Process.Start(New ProcessStartInfo("sqlite3", {Path.Combine(Folder, "App_Data", database), query}) With {.RedirectStandardOutput = True})
        ' Reading to the end before WaitForExit keeps a full output pipe from blocking sqlite3.
        Dim output As String = run.StandardOutput.ReadToEnd()
        run.WaitForExit()
        ' Trim drops the trailing newline, so a count comes back as "1" and no rows as "".
        Return output.Trim()
    End Function

    ''' <summary>Registers a new member through Register.aspx; the browser comes back signed in.</summary>
    Public Function Register(name As String) As Browser
        Dim b As New Browser(Me)
        b.Get("Register.aspx")
        ' StepNextButtonButton is matched by suffix through FieldName. The CreatedUser handler in
        ' Register.aspx.vb runs on this post, so the member ends up in role Dabeek with a
        ' TBL_Profile row.
        b.Post({("UserName", name), ("Password", "secret#1"), ("ConfirmPassword", "secret#1"), ("Email", name & "@example.org"),
                ("Question", "Dance?"), ("Answer", "Dabke")}, "StepNextButtonButton")
        Return b
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kill(True) ends the whole process tree under bash, so the web server stops too. The
        ' folder is deleted only after the process exits.
        Server.Kill(True)
        Server.WaitForExit()
        Directory.Delete(Folder, True)
    End Sub
End Class

''' <summary>
''' Every class marked Collection("Site") shares one Site, created before the first of their tests
''' and disposed after the last. xUnit runs the tests of one collection one at a time.
''' </summary>
<CollectionDefinition("Site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of Site)
End Class

''' <summary>A visitor with cookies, who posts forms back with the page's hidden fields.</summary>
Public Class Browser
    ''' <summary>
    ''' Html and Url hold the last response, and Post builds its form from them.
    ''' </summary>
    Private ReadOnly Client As HttpClient
    Public Html As String
    Public Url As Uri

    Public Sub New(site As Site)
        ' The cookie container keeps the sign-in cookie across requests. BaseAddress resolves
        ' paths like Default.aspx.
        Client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {.BaseAddress = site.BaseUrl}
    End Sub

    Public Function [Get](path As String) As String
        Return Send(New HttpRequestMessage(HttpMethod.Get, path))
    End Function

    ''' <summary>The full name of the form field whose name ends with the control's ID.</summary>
    Public Function FieldName(id As String) As String
        ' ASP.NET names nested controls with $-separated prefixes, so TB_Title matches a name
        ' ending in $TB_Title. With no match, the ID is used as it is, as for __EVENTTARGET.
        Dim m As Match = Regex.Match(Html, "name=""([^""]*\$" & Regex.Escape(id) & ")""")
        Return If(m.Success, m.Groups(1).Value, id)
    End Function

    Public Function Post(fields As (Name As String, Value As String)(), Optional button As String = Nothing,
                         Optional upload As (Id As String, FileName As String, Data As Byte())? = Nothing) As String
        Dim form As New MultipartFormDataContent()
        ' Names sent explicitly are skipped when the page's hidden fields are copied, so a given
        ' __EVENTTARGET replaces the page's empty one rather than being sent twice.
        Dim given As New HashSet(Of String)
        For Each f In fields
            Dim name As String = FieldName(f.Name)
            given.Add(name)
            form.Add(New StringContent(f.Value), name)
        Next
        ' Only hidden inputs written with type, then name, then value are matched. Their values
        ' are HTML-decoded because the page encodes them.
        For Each m As Match In Regex.Matches(Html, "<input type=""hidden"" name=""([^""]+)""[^>]*value=""([^""]*)""")
            If Not given.Contains(m.Groups(1).Value) Then form.Add(New StringContent(WebUtility.HtmlDecode(m.Groups(2).Value)), m.Groups(1).Value)
        Next
        ' A submit button counts as clicked when its name is in the post. The value "x" is
        ' arbitrary.
        If button IsNot Nothing Then form.Add(New StringContent("x"), FieldName(button))
        If upload.HasValue Then form.Add(New ByteArrayContent(upload.Value.Data), FieldName(upload.Value.Id), upload.Value.FileName)
        ' The decoded action is resolved against the current URL, so a relative action works.
        Dim action As String = WebUtility.HtmlDecode(Regex.Match(Html, "<form[^>]*action=""([^""]*)""").Groups(1).Value)
        Return Send(New HttpRequestMessage(HttpMethod.Post, New Uri(Url, action)) With {.Content = form})
    End Function

    Private Function Send(request As HttpRequestMessage) As String
        ' The tests block on the async calls. HttpClient follows redirects, so the URL taken from
        ' RequestMessage is the final one, which is what the tests compare.
        Dim response As HttpResponseMessage = Client.SendAsync(request).GetAwaiter().GetResult()
        Url = response.RequestMessage.RequestUri
        Html = response.Content.ReadAsStringAsync().GetAwaiter().GetResult()
        ' Html is stored before the check, so a failing status reports the page body as its
        ' message.
        Assert.True(response.IsSuccessStatusCode, Html)
        Return Html
    End Function
End Class
