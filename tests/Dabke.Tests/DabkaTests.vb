''' <summary>
''' Exercises the dabka detail page as a signed-in member and as a visitor: visits, comments, likes,
''' ratings and tags. Each outcome is checked in the returned HTML and in Dabke.db through Site.Sql.
''' Each test registers its own member, and most checks filter by that member's name, because the
''' site and its database are shared across test classes.
''' </summary>
<Collection("Site")>
Public Class DabkaTests
    Private ReadOnly Site As Site

    Public Sub New(site As Site)
        Me.Site = site
    End Sub

    <Fact>
    Public Sub SignedInVisitIsRecordedAndACommentShowsOnTheDabka()
        Dim b As Browser = Site.Register("omar")
        b.Get("Dabka_Detail.aspx?ID=1")
        Assert.Contains("Shamaliyya", b.Html)
        ' The comment title box comes prefilled with "Re : " and the dabka's name.
        Assert.Contains("value=""Re : Shamaliyya""", b.Html)
        ' sqlite3 prints the count as text, so it is compared with "1".
        Assert.Equal("1", Site.Sql("SELECT COUNT(*) FROM DabkaViewed WHERE Dabka_fkID = 1 AND UserName = 'omar'"))
        b.Post({("TB_Title", "Northern steps"), ("TB_Text", "Such strong steps")}, "btn_Submit")
        Assert.Equal("/Dabka_Detail.aspx", b.Url.AbsolutePath)
        Assert.Equal("Northern steps", Site.Sql("SELECT C_Title FROM Dabka_Comments WHERE C_Writer = 'omar'"))
        ' The comment text must appear before its writer's name.
        Assert.Matches("Such strong steps.*omar", b.Html)
    End Sub

    <Fact>
    Public Sub SignedOutVisitorIsInvitedToSignIn()
        Dim html As String = New Browser(Site).Get("Dabka_Detail.aspx?ID=1")
        Assert.Contains("href=""Login.aspx""", html)
        ' For a visitor, the comment and like buttons must be absent from the markup.
        Assert.DoesNotContain("btn_Submit", html)
        Assert.DoesNotContain("Btn_like", html)
    End Sub

    <Fact>
    Public Sub LikeIsStoredAndShownOnLaterVisits()
        Dim b As Browser = Site.Register("layla")
        b.Get("Dabka_Detail.aspx?ID=2")
        Assert.DoesNotContain("img_Like", b.Html)
        ' An empty field list still sends the page's hidden fields plus the Btn_like button name.
        b.Post({}, "Btn_like")
        Assert.Equal("1", Site.Sql("SELECT COUNT(*) FROM Dabka_Likes WHERE Dabka_fkID = 2 AND UserName = 'layla'"))
        b.Get("Dabka_Detail.aspx?ID=2")
        Assert.Contains("img_Like", b.Html)
        ' After a like, the image is shown in place of the like button.
        Assert.DoesNotContain("Btn_like", b.Html)
    End Sub

    <Fact>
    Public Sub RatingAgainReplacesTheMembersRate()
        Dim b As Browser = Site.Register("yara")
        b.Get("Dabka_Detail.aspx?ID=3")
        b.Post({("Rating1", "2")}, "btn_Rate")
        b.Post({("Rating1", "4")}, "btn_Rate")
        Assert.Contains("Thank you for rating !!", b.Html)
        ' Both rates come from one member, so one row must remain. group_concat would print "2,4"
        ' if the first rate were kept beside the second.
        Assert.Equal("4", Site.Sql("SELECT group_concat(Rate) FROM Dabka_Rating WHERE Dabka_fkID = 3 AND Username = 'yara'"))
    End Sub

    <Fact>
    Public Sub TaggingStoresCheckedAndNewTagsThenListsTheDabkaByTag()
        Dim b As Browser = Site.Register("karim")
        b.Get("Dabka_Detail.aspx?ID=3")
        ' The check box's name is generated, so the name and Folk's tag ID are read from the HTML.
        ' This relies on the input coming right before its Folk label.
        Dim folk As Match = Regex.Match(b.Html, "name=""([^""]+)"" value=""(\d+)"" /><label[^>]*>Folk<")
        b.Post({(folk.Groups(1).Value, folk.Groups(2).Value), ("TextBox1", "Mountain")}, "Tag")
        Assert.Equal("/SearchByTag.aspx", b.Url.AbsolutePath)
        Dim mountain As String = Site.Sql("SELECT Tag_ID FROM Tags WHERE Tag_Name = 'Mountain'")
        ' The inner ORDER BY makes group_concat list the IDs in ascending order. The expected
        ' "folk,mountain" therefore assumes Folk's ID is lower than that of the newly added
        ' Mountain tag.
        Assert.Equal(folk.Groups(2).Value & "," & mountain, Site.Sql("SELECT group_concat(Tags_fkID) FROM (SELECT Tags_fkID FROM DabkaTags WHERE Dabka_fkID = 3 ORDER BY Tags_fkID)"))
        ' Posting the drop-down as __EVENTTARGET with Mountain's ID selects that tag, as its
        ' change script would.
        b.Post({("__EVENTTARGET", b.FieldName("DropDownList1")), ("DropDownList1", mountain)})
        Assert.Contains("href=""Dabka_Detail.aspx?ID=3"">Sahja</a>", b.Html)
    End Sub
End Class
