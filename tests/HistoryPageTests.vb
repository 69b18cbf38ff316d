''' <summary>
''' The jobs of the discovery job history page, used over HTTP as a browser does.
''' </summary>
Public Class HistoryPageTests
    Implements IClassFixture(Of Site)

    ''' <summary>
    ''' xUnit's class fixture hands one Site to every test here, so database rows and grid settings
    ''' carry over between tests.
    ''' </summary>
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    ''' <summary>
    ''' The job name is always Nightly; an empty query drops JobType, which gives the layout with
    ''' every column.
    ''' </summary>
    Private Function PageUrl(jobID As Integer, Optional query As String = "&JobType=Accounts") As String
        Return $"{_site.PageUrl}?DiscoveryJobID={jobID}&JobName=Nightly{query}"
    End Function

    ''' <summary>A row's Executed At as the page shows it: in the pattern of the site's culture in web.config.</summary>
    Private Shared Function Shown(i As Integer) As String
        ' The culture comes from the CultureInfo appSetting in src/web.config, the value that
        ' QuerySessionStatus copies into a new session.
        Dim siteCulture As String = Regex.Match(File.ReadAllText(Path.Combine(Site.Root, "src", "web.config")), "key=""CultureInfo"" value=""([^""]*)""").Groups(1).Value
        Dim format As DateTimeFormatInfo = New CultureInfo(siteCulture).DateTimeFormat
        Return Site.HistoryDate(i).ToString(format.ShortDatePattern & " " & format.LongTimePattern, format)
    End Function

    <Fact>
    Public Sub OpeningAJobListsItsHistoryNewestFirst()
        Site.MakeHistory(9101, 2)
        ' The name is swapped for an escaped R&D "nightly", so the page must decode it from the
        ' query and HTML-encode it back, as checked below.
        Dim page As Browser = New Browser().Open(PageUrl(9101, "&JobType=Hosts").Replace("Nightly", Uri.EscapeDataString("R&D ""nightly""")))

        ' Two rows, newest first: host 2, then host 1.
        Assert.Equal({Site.Host(2), Site.Host(1)}, page.Hosts)
        Assert.Equal({"Executed At", "Host Name", "Host Type", "Operating System", "Tag", "Results", "Simulation Mode"}, page.Headers)
        Assert.Contains("<td>" & Shown(2) & "</td>", page.Html)
        Assert.Contains("<strong>'R&amp;D &quot;nightly&quot;'</strong>", page.Html)
        ' Row 1 alone is in simulation mode.
        Assert.Equal({"../../images/spacer.gif", "/images/yes.png"}, Regex.Matches(page.Html, "SimulationMode_\d"" src=""([^""]*)""").Cast(Of Match).Select(Function(m) m.Groups(1).Value))
    End Sub

    <Theory>
    <InlineData("&JobType=Accounts", "Executed At|Host Name|UserName|Results|Simulation Mode")>
    <InlineData("&JobType=Dependencies", "Executed At|Host Name|UserName|Dependency Type|Dependency Name|Results|Simulation Mode")>
    <InlineData("", "Executed At|Host Name|Host Type|Operating System|Tag|UserName|Dependency Type|Dependency Name|Results|Simulation Mode")>
    Public Sub EachJobTypeShowsItsColumns(query As String, columns As String)
        Dim page As Browser = New Browser().Open(PageUrl(9101, query))
        ' The headers name exactly the visible columns of that job type.
        Assert.Equal(columns.Split("|"c), page.Headers)
        ' The columns stay as they are on a postback.
        Assert.Equal(columns.Split("|"c), page.PostBack("RadGrid1", "Sort$HostName").Headers)
    End Sub

    <Fact>
    Public Sub TheGridPagesSortsAndFilters()
        Site.ClearGridSettings()
        ' With stored settings cleared, the grid keeps the default page size of 10, so these 25
        ' rows make three pages.
        Site.MakeHistory(9102, 25)
        Dim page As Browser = New Browser().Open(PageUrl(9102))

        ' Page 2 holds the 11th to the 20th newest rows.
        Assert.Equal(Enumerable.Range(6, 10).Reverse().Select(AddressOf Site.Host), page.PostBack("RadGrid1", "Page$1").Hosts)
        ' Ascending, then descending: page 2 of the names from host25 down.
        Assert.Equal(Enumerable.Range(6, 10).Reverse().Select(Function(i) $"host{i:00}"), page.PostBack("RadGrid1", "Sort$HostName").PostBack("RadGrid1", "Sort$HostName").Hosts)
        ' Contains, in any case, and the text taken literally.
        page.PostBack("RadGrid1", "Filter", New Dictionary(Of String, String) From {{"RadGrid1$Filter$UserName", "aDMIN"}})
        ' Only the Admin rows pass, so matching them with aDMIN needs the grid's
        ' GroupingSettings.CaseSensitive to be off.
        Assert.Equal({5, 10, 15, 20, 25}.Select(AddressOf Site.Host).OrderByDescending(Function(host) host), page.Hosts)
        page.PostBack("RadGrid1", "Filter", New Dictionary(Of String, String) From {{"RadGrid1$Filter$UserName", "[a]dmin"}})
        ' Brackets are escaped into the LIKE pattern, so [a]dmin is sought as typed and not as a
        ' class matching admin; no row holds it.
        Assert.Empty(page.Hosts)
    End Sub

    <Fact>
    Public Sub GridLayoutActionsChangeThePagingAndStoreIt()
        Site.ClearGridSettings()
        Site.MakeHistory(9103, 25)
        Dim page As Browser = New Browser().Open(PageUrl(9103))

        ' Posting 20 as the combo box's value makes it raise SelectedIndexChanged, which the page
        ' answers by paging by 20 and storing that size.
        page.PostBack("GridActionsComboBox", "", New Dictionary(Of String, String) From {{"GridActionsComboBox", "20"}})
        Assert.Equal(20, page.Hosts.Count)
        Assert.Contains("displayPopupMessage('Grid Settings Successfully Saved.');", page.Html)
        ' A fresh browser, and so a fresh session, still gets 20 rows, so the size is stored in
        ' the database and not in view state.
        Assert.Equal(20, New Browser().Open(PageUrl(9103)).Hosts.Count)
        ' 0 turns paging off, so all 25 rows show.
        page.PostBack("GridActionsComboBox", "", New Dictionary(Of String, String) From {{"GridActionsComboBox", "0"}})
        Assert.Equal(25, page.Hosts.Count)
        ' Cleared so that the stored size doesn't change the page size other tests expect.
        Site.ClearGridSettings()
    End Sub

    <Theory>
    <InlineData("&JobType=Hosts&NavFrom=Admin", "/admin/accountdiscovery/default.aspx")>
    <InlineData("&JobType=Accounts", "/passwords/discovery/default.aspx")>
    <InlineData("", "/hosts/hostdiscovery.aspx")>
    Public Sub ReturnGoesBackToTheDiscoveryJobs(query As String, location As String)
        ' A postback with no data; the page should answer it with a redirect.
        Dim page As Browser = New Browser().Open(PageUrl(9104, query)).PostBack("ReturnButton")
        Assert.Equal(HttpStatusCode.Found, page.Response.StatusCode)
        ' OriginalString gives the Location as sent, without resolving it against the site.
        Assert.Equal(location, page.Response.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub ExportSendsEveryRowAsAnExcelWorkbook()
        Site.ClearGridSettings()
        Site.MakeHistory(9105, 25)
        ' The export replaces the page, so Html holds the workbook XML.
        Dim page As Browser = New Browser().Open(PageUrl(9105)).PostBack("ExportButton")

        Assert.Equal("application/vnd.ms-excel", page.Response.Content.Headers.ContentType.MediaType)
        Assert.Equal("DiscoveryJobHistory.xls", page.Response.Content.Headers.ContentDisposition.FileName)
        Dim rows As List(Of String()) = XDocument.Parse(page.Html).Descendants(XName.Get("Row", "urn:schemas-microsoft-com:office:spreadsheet")).
            Select(Function(row) row.Elements().Select(Function(cell) cell.Value).ToArray()).ToList()
        Assert.Equal({"Executed At", "Host Name", "UserName", "Results", "Simulation Mode"}, rows(0))
        ' A header row and all 25 rows: the export binds without paging.
        Assert.Equal(26, rows.Count)
        ' Simulation Mode exports empty because its cell holds only an image, which leaves no text
        ' once tags are stripped.
        Assert.Equal({Shown(25), Site.Host(25), "Admin", "ok", ""}, rows(1))
    End Sub

    <Fact>
    Public Sub DeleteHistoryRemovesThatJobsRowsAlone()
        Site.MakeHistory(9106, 3)
        ' A second job's rows show that the delete spares them.
        Site.MakeHistory(9107, 2)
        Dim page As Browser = New Browser().Open(PageUrl(9106)).PostBack("DeleteButton")

        Assert.Empty(page.Hosts)
        ' SQLite's COUNT gives a 64-bit integer, hence 0L.
        Assert.Equal(0L, Site.Execute("SELECT COUNT(*) FROM DiscoveryJobHistory WHERE DiscoveryJobID = 9106"))
        Assert.Equal(2L, Site.Execute("SELECT COUNT(*) FROM DiscoveryJobHistory WHERE DiscoveryJobID = 9107"))
    End Sub

End Class
