Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

' Talks HTTP to the site that start.sh serves, with the sample data of src/App_Data/sample-data.sql.
Public Class PermissionsPageTests
    ''' <summary>
    ''' The PasswordID is appended per call; Click always posts back to ID 1, so it only fits HTML
    ''' fetched for that password.
    ''' </summary>
    Private Const PageUrl = "http://127.0.0.1:8480/passwords/shared/viewindividualpermissions.aspx?PasswordID="
    Private Shared ReadOnly Client As New HttpClient()

    Private Shared Function GetPage(passwordId As String) As String
        ' Result blocks until the response arrives, and GetStringAsync throws on a status that is
        ' not a success.
        Return Client.GetStringAsync(PageUrl & passwordId).Result
    End Function

    ' Posts the page back as a click on the grid's link with this text does, with the page's hidden fields.
    Private Shared Function Click(html As String, linkText As String) As String
        Dim fields As New Dictionary(Of String, String)()
        ' Picks up every hidden field whose name starts with two underscores, such as the view
        ' state, in the attribute order type, name, id, value; values are decoded because the page
        ' writes them HTML-encoded.
        For Each field As Match In Regex.Matches(html, "<input type=""hidden"" name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
            fields(field.Groups(1).Value) = WebUtility.HtmlDecode(field.Groups(2).Value)
        Next
        fields("__EVENTTARGET") = "RadGrid1"
        ' The link's href is javascript:__doPostBack('RadGrid1','argument') with the quotes
        ' written as &#39;, so the argument is read up to the next ampersand; the page link "2"
        ' yields Page$1.
        fields("__EVENTARGUMENT") = Regex.Match(html, "__doPostBack\(&#39;RadGrid1&#39;,&#39;([^&]+)&#39;\)"">" & linkText & "</a>").Groups(1).Value
        Dim response = Client.PostAsync(PageUrl & "1", New FormUrlEncodedContent(fields)).Result
        Return response.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
    End Function

    ' Each grid row's name with the file names of the row's images, in order.
    Private Shared Function Rows(html As String) As List(Of String)
        ' Each row match starts at a tr and may not cross a closing tr, and it must contain
        ' SecurityGroupImage, which leaves out the header and pager rows; the name is the trimmed
        ' text after that element's opening tag, and each image is the file name after the last
        ' slash of its src.
        Return Regex.Matches(html, "<tr>(?:(?!</tr>).)*?SecurityGroupImage(?:(?!</tr>).)*</tr>", RegexOptions.Singleline).
            Select(Function(row) Regex.Match(row.Value, "SecurityGroupImage""[^>]*>\s*([^<]*?)\s*<").Groups(1).Value & ": " &
                String.Join(" ", Regex.Matches(row.Value, "src=""[^""]*/([^/""]+)""").Select(Function(image) image.Groups(1).Value))).ToList()
    End Function

    Private Shared Function Names(html As String) As String()
        ' Keeps the text before the first colon, which is the name that Rows puts before ": ".
        Return Rows(html).Select(Function(row) row.Split(":"c)(0)).ToArray()
    End Function

    <Fact>
    Public Sub ShowsThePasswordsEntriesWithTheirIcons()
        Dim html = GetPage("1")
        Assert.Contains("<h3 class=""passwordList"">Core firewall admin (Network)</h3>", html)
        ' Rows follow PasswordACLID order; the first page holds five entries and the other two
        ' come on page two.
        Assert.Equal({
            "Zoe Turner: useraccount.png comment.png yes.png spacer.gif spacer.gif spacer.gif spacer.gif",
            "Bob Jones: useraccount.png spacer.gif yes.png expires_at.png spacer.gif spacer.gif",
            "Domain Admins: securitygroups.png spacer.gif yes.png spacer.gif black-toggle-16.png spacer.gif",
            "Helpdesk: securitygroupslocal.png yes.png spacer.gif spacer.gif spacer.gif yes.png",
            "Alice Smith: useraccount.png yes.png spacer.gif spacer.gif spacer.gif spacer.gif"}, Rows(html))
        Assert.Matches("AccessNotesImage"" title=""Audits the rules every quarter""", html)
    End Sub

    <Fact>
    Public Sub UnknownPasswordShowsNoRecords()
        Dim html = GetPage("99")
        ' For an ID with no row the page stores empty title and list strings, so the heading keeps
        ' only the space and the parentheses.
        Assert.Contains("<h3 class=""passwordList""> ()</h3>", html)
        Assert.Contains("No records to display.", html)
    End Sub

    <Fact>
    Public Sub SecondPageShowsTheEntriesAfterTheFifth()
        ' The link "2" posts Page$1, the zero-based index of the second page.
        Assert.Equal({"Yusuf Khan", "Carol White"}, Names(Click(GetPage("1"), "2")))
    End Sub

    <Fact>
    Public Sub HeaderClickSortsByNameAndASecondClickReversesIt()
        Dim sorted = Click(GetPage("1"), "User or Security Group")
        ' The first click sorts all seven entries ascending and shows the first five; the second
        ' posts the same sort argument, which the grid turns into a descending sort.
        Assert.Equal({"Alice Smith", "Bob Jones", "Carol White", "Domain Admins", "Helpdesk"}, Names(sorted))
        Assert.Equal({"Zoe Turner", "Yusuf Khan", "Helpdesk", "Domain Admins", "Carol White"}, Names(Click(sorted, "User or Security Group")))
    End Sub

    <Fact>
    Public Sub EveryScriptStylesheetAndImageOfThePageIsServed()
        Dim pageUri As New Uri(PageUrl & "1")
        ' Matches src and href values that end in js, css, png or gif and contain no #, and
        ' resolves each against the page URL, so relative paths work.
        For Each reference As Match In Regex.Matches(GetPage("1"), "(?:src|href)=""([^""#]+\.(?:js|css|png|gif))""")
            Dim response = Client.GetAsync(New Uri(pageUri, reference.Groups(1).Value)).Result
            Assert.True(response.IsSuccessStatusCode, reference.Groups(1).Value)
        Next
    End Sub

End Class
