Imports System.Xml.Linq

<Collection("Site")>
Public Class ListTests
    Private ReadOnly Site As Site

    Public Sub New(site As Site)
        Me.Site = site
    End Sub

    <Fact>
    Public Sub SearchByCountryFindsTheDabkaAndLogsThePhrase()
        Dim b As New Browser(Site)
        Assert.Contains(">Sahja</a>", b.Get("Dabke_Search.aspx"))
        ' A GET with S runs the search directly. The visitor's search is logged under the user
        ' name "Anonymouse", spelled as the page stores it.
        b.Get("Dabke_Search.aspx?S=Jordan")
        Assert.Contains("href=""Dabka_Detail.aspx?ID=2"">Karradiyya</a>", b.Html)
        Assert.DoesNotContain("Sahja", b.Html)
        Assert.Equal("Anonymouse", Site.Sql("SELECT UserName FROM SearchPhrases WHERE S_Phrase = 'Jordan'"))
        b.Post({("TB_Search", "Lebanon")}, "Btn_Search")
        ' Submitting the box must land on the same ?S= form of URL that the GET above used.
        Assert.Equal("?S=Lebanon", b.Url.Query)
        Assert.Contains(">Sahja</a>", b.Html)
    End Sub

    <Fact>
    Public Sub StatisticsChartViewsLikesRatesAndSearches()
        ' A fresh dabka keeps its counts free of other tests' views, likes and rates.
        ' last_insert_rowid returns its ID because both statements run in one sqlite3 call on one
        ' connection.
        Dim id As String = Site.Sql("INSERT INTO Dabka (Dabka_Name, Dabka_Picture, Dabka_Country, Dabka_Ryhthm, [Added time]) VALUES ('Charted', 'dabka1.png', 'Syria', 'Sahja', '2025-01-01'); SELECT last_insert_rowid();")
        Dim b As Browser = Site.Register("salma")
        b.Get("Dabka_Detail.aspx?ID=" & id)
        b.Post({}, "Btn_like")
        b.Post({("Rating1", "3")}, "btn_Rate")
        ' The phrase is used by this test alone, so its search count is exactly one.
        b.Get("Dabke_Search.aspx?S=chartedphrase")
        b.Get("Dabke_Statistics.aspx")
        ' One view, one like and a single rate of 3 give the figures 1, 1 and 3, since the average
        ' of one rate is that rate.
        Assert.Equal("1", Figure(b.Html, "Views per dabka", "Charted"))
        Assert.Equal("1", Figure(b.Html, "Likes per dabka", "Charted"))
        Assert.Equal("3", Figure(b.Html, "Average rate per dabka", "Charted"))
        Assert.Equal("1", Figure(b.Html, "Searches per phrase", "chartedphrase"))
    End Sub

    ''' <summary>The value the chart with that caption draws for that label.</summary>
    Private Shared Function Figure(html As String, caption As String, label As String) As String
        ' The lazy .*? stops at the first </table> after the caption, confining the search to that
        ' chart. Caption and label go into the patterns unescaped.
        Dim chart As String = Regex.Match(html, "<caption>" & caption & "</caption>.*?</table>", RegexOptions.Singleline).Value
        ' The third cell holds the value that Chart.RenderContents writes. A missing label yields
        ' an empty string.
        Return Regex.Match(chart, "<td>" & label & "</td><td>.*?</td><td>([^<]*)</td>").Groups(1).Value
    End Function

    <Theory>
    <InlineData("Default.2.aspx")>
    <InlineData("DefaultItem.aspx")>
    Public Sub DabkaListsShowEverySeededDabka(page As String)
        ' Runs once for each InlineData page.
        Dim html As String = New Browser(Site).Get(page)
        Assert.Contains("href=""Dabka_Detail.aspx?ID=1"">Shamaliyya</a>", html)
        Assert.Contains("href=""Dabka_Detail.aspx?ID=2"">Karradiyya</a>", html)
        Assert.Contains("href=""Dabka_Detail.aspx?ID=3"">Sahja</a>", html)
    End Sub

    <Fact>
    Public Sub GalleryShowsEachPictureWithItsDabka()
        Dim html As String = New Browser(Site).Get("Galleries.aspx")
        Assert.Contains("src=""pictures/dabka2.png""", html)
        Assert.Contains("href=""Dabka_Detail.aspx?ID=2"">Karradiyya</a>", html)
    End Sub

    <Fact>
    Public Sub RssFeedIsXmlAndKeepsMarkupInNames()
        ' The name mixes &, quotes, an apostrophe and a tag, with quotes doubled as VB and SQL
        ' escapes. The far-future added time is what the test relies on to make this row the
        ' feed's first item.
        Site.Sql("INSERT INTO Dabka (Dabka_Name, Dabka_Country, Dabka_Ryhthm, [Added time]) VALUES ('Tom & ""Jerry''s"" <b>', 'Egypt', 'Dahiyya', '2099-01-01')")
        ' XDocument.Parse throws, failing the test, if the feed is not well-formed XML.
        Dim feed As XDocument = XDocument.Parse(New Browser(Site).Get("RSS.aspx"))
        Dim first As XElement = feed.Root.Element("channel").Element("item")
        ' Value decodes the XML, so the name must come back exactly as stored, with its markup
        ' kept as text.
        Assert.Equal("Tom & ""Jerry's"" <b>", first.Element("title").Value)
        Assert.Matches("/Dabka_Detail.aspx\?ID=\d+$", first.Element("link").Value)
    End Sub
End Class
