''' <summary>
''' Checks profile editing, picture upload and friendship requests through the served pages. Each
''' result is compared with rows in Dabke.db and, for the picture, with the file saved under
''' Site.Folder. Every test registers its own members. The friendship test then reads both members'
''' profiles to see the link shown on each.
''' </summary>
<Collection("Site")>
Public Class MemberTests
    Private ReadOnly Site As Site

    ''' <summary>A 1x1 PNG.</summary>
    Private Shared ReadOnly Png As Byte() = Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAAAEAAAABCAIAAACQd1PeAAAADElEQVR4nGP4z8AAAAMBAQDJ/pLvAAAAAElFTkSuQmCC")

    Public Sub New(site As Site)
        Me.Site = site
    End Sub

    <Fact>
    Public Sub EditingSavesTheProfileAndItsPicture()
        Dim b As Browser = Site.Register("dana")
        ' The first name is set directly so the edit form can be seen to load the stored row.
        Site.Sql("UPDATE TBL_Profile SET FirstName = 'Dan' WHERE UserName = 'dana'")
        b.Get("Profile.aspx?UserName=dana")
        ' In a browser, Button1's script posts the form to EditProfile.aspx.
        Assert.Contains("&quot;EditProfile.aspx&quot;", b.Html)
        ' Browser.Post takes the action from Html, so rewriting it there sends the next post to
        ' EditProfile.aspx.
        b.Html = Regex.Replace(b.Html, "action=""[^""]*""", "action=""EditProfile.aspx""")
        b.Post({}, "Button1")
        Assert.Contains("value=""Dan""", b.Html)
        ' DOB must come back from SQLite as the same text, 1995-04-12.
        b.Post({("TB_FirstName", "Dana"), ("TB_LastName", "Khoury"), ("RB_Gender", "Female"), ("TB_DOB", "1995-04-12"), ("TB_Description", "Leads the line")},
               "BT_Submit", ("fup_RPicture", "me.png", Png))
        Assert.Equal("/Profile.aspx", b.Url.AbsolutePath)
        ' sqlite3 separates the selected columns with |.
        Assert.Equal("Dana|Khoury|Female|1995-04-12|Leads the line", Site.Sql("SELECT FirstName, LastName, Gender, DOB, Description FROM TBL_Profile WHERE UserName = 'dana'"))
        ' The saved picture is named with hex digits and dashes rather than me.png, so it is found
        ' by pattern.
        Dim picture As String = Regex.Match(b.Html, "src=""(pictures/[0-9a-f-]+\.png)""").Groups(1).Value
        ' Comparing bytes shows that the upload was stored unchanged.
        Assert.Equal(Png, IO.File.ReadAllBytes(IO.Path.Combine(Site.Folder, picture)))
    End Sub

    <Fact>
    Public Sub NonImageUploadLeavesTheProfileAsItWas()
        Dim b As Browser = Site.Register("fadi")
        b.Get("EditProfile.aspx")
        ' A text file sent as the picture must make the page reject the whole edit, including the
        ' first name.
        b.Post({("TB_FirstName", "Fadi")}, "BT_Submit", ("fup_RPicture", "notes.txt", Text.Encoding.ASCII.GetBytes("not a picture")))
        Assert.Contains("Profile was not updated please check your data", b.Html)
        ' With SQLite's ||, a NULL in either column makes the result NULL, which sqlite3 prints as
        ' an empty line.
        Assert.Equal("", Site.Sql("SELECT FirstName || UserPicture FROM TBL_Profile WHERE UserName = 'fadi'"))
    End Sub

    <Fact>
    Public Sub ApprovedFriendshipListsBothMembersAsFriends()
        Site.Register("mona")
        Dim b As Browser = Site.Register("tariq")
        b.Get("Profile.aspx?UserName=mona")
        b.Post({}, "Btn_RequestFriendShip")
        ' The request leads to the requests page.
        Assert.Equal("/FriendshipRequest.aspx", b.Url.AbsolutePath)
        ' The pending row tariq → mona holds an Approve link whose __doPostBack arguments are
        ' HTML-encoded, hence the &#39; around them.
        Dim pending As String = Regex.Match(b.Html, "<td>tariq</td><td>mona</td><td><a href=""javascript:__doPostBack\(&#39;([^&]+)&#39;,&#39;([^&]+)&#39;\)"">Approve").Value
        Assert.NotEmpty(pending)
        Dim approve As Match = Regex.Match(pending, "__doPostBack\(&#39;([^&]+)&#39;,&#39;([^&]+)&#39;")
        ' Sending the link's target and argument as the event fields replays its click.
        b.Post({("__EVENTTARGET", approve.Groups(1).Value), ("__EVENTARGUMENT", approve.Groups(2).Value)})
        Assert.Equal("1", Site.Sql("SELECT RequestApproved FROM Friend_Request WHERE FromUserName = 'tariq' AND ToUserName = 'mona'"))
        ' (?s) lets .* cross lines between the heading and the row.
        Assert.Matches("(?s)Approved requests.*<td>tariq</td><td>mona</td>", b.Html)
        ' The approved friendship must show on both profiles, each linking to the other member.
        Assert.Contains(">tariq</a>", b.Get("Profile.aspx?UserName=mona"))
        Assert.Contains(">mona</a>", b.Get("Profile.aspx?UserName=tariq"))
    End Sub

    <Fact>
    Public Sub FriendshipWithOneselfIsRefused()
        Dim b As Browser = Site.Register("zaid")
        b.Get("Profile.aspx?UserName=zaid")
        b.Post({}, "Btn_RequestFriendShip")
        Assert.Contains("Can not Make Friendship to yourself", b.Html)
        ' The refusal must also leave no request row.
        Assert.Equal("0", Site.Sql("SELECT COUNT(*) FROM Friend_Request WHERE FromUserName = 'zaid'"))
    End Sub
End Class
