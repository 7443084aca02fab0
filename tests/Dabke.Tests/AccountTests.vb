''' <summary>
''' Checks sign-up, role greetings, sign-out and sign-in against the running site that the Site
''' collection fixture shares with every test class. Each test registers a member name that no other
''' test uses, then checks the served page and, where needed, the databases through Site.Sql.
''' </summary>
<Collection("Site")>
Public Class AccountTests
    Private ReadOnly Site As Site

    Public Sub New(site As Site)
        Me.Site = site
    End Sub

    <Fact>
    Public Sub HomeListsTheSeededDabkasLinkedToTheirDetail()
        Dim html As String = New Browser(Site).Get("Default.aspx")
        ' The pattern is a regular expression, so the ? of the query string is escaped.
        Assert.Matches("href=""Dabka_Detail.aspx\?ID=2"">Karradiyya</a>", html)
        Assert.Contains("Welcome to Dabke!!", html)
    End Sub

    <Fact>
    Public Sub NewMemberIsWelcomedAsDabeekAndGetsAProfileRow()
        Dim b As Browser = Site.Register("rami")
        ' The Dabeek greeting follows from the role that Register.aspx.vb's CreatedUser handler
        ' adds.
        Assert.Contains("Welcome Dabeek !!", b.Get("Default.aspx"))
        Assert.Equal("rami", Site.Sql("SELECT UserName FROM TBL_Profile WHERE UserName = 'rami'"))
        ' Posting the LoginStatus link's name as the event target acts as a click on it, which
        ' signs the member out.
        b.Post({("__EVENTTARGET", "ctl00$LoginStatus1$ctl00")})
        Assert.DoesNotContain("Welcome Dabeek", b.Get("Default.aspx"))
    End Sub

    <Fact>
    Public Sub AdministratorWinsOverDabeek()
        Site.Register("nour")
        ' Adds the Administrator role next to Dabeek directly in the membership database.
        Site.Sql("INSERT INTO UsersInRoles VALUES ('nour', 'Administrator', '/')", "aspnetdb.sqlite")
        Dim b As Browser = SignIn("nour", "secret#1")
        Assert.Contains("Welcome Administrator!!", b.Get("Default.aspx"))
    End Sub

    <Fact>
    Public Sub WrongPasswordDoesNotSignIn()
        Site.Register("hala")
        Dim b As Browser = SignIn("hala", "wrong#pass")
        ' A failed sign-in leaves the browser on Login.aspx.
        Assert.EndsWith("Login.aspx", b.Url.AbsolutePath)
        Assert.DoesNotContain("Welcome Dabeek", b.Get("Default.aspx"))
    End Sub

    ''' <summary>
    ''' Login.aspx is loaded first so Post has its hidden fields and form action. secret#1 is the
    ''' password that Site.Register gives every member.
    ''' </summary>
    Private Function SignIn(name As String, password As String) As Browser
        Dim b As New Browser(Site)
        b.Get("Login.aspx")
        b.Post({("UserName", name), ("Password", password)}, "LoginButton")
        Return b
    End Function
End Class
