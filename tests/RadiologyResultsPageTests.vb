Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

' Requests the page from the site that `./site test` starts, with the rows of tests/data.sql.
Public Class RadiologyResultsPageTests
    ''' <summary>
    ''' The site must already be running at this address with tests/data.sql loaded, and the result
    ''' tests depend on those rows.
    ''' </summary>
    Private Const PageUrl As String = "http://127.0.0.1:8080/EMR/RadiologyResults.aspx"
    ''' <summary>
    ''' One shared client serves every request. Calls block on .Result, so each test runs
    ''' synchronously.
    ''' </summary>
    Private Shared ReadOnly Client As New HttpClient()

    Private Shared Function GetPage(ByVal query As String) As HttpResponseMessage
        Return Client.GetAsync(PageUrl & "?" & query).Result
    End Function

    Private Shared Function GetHtml(ByVal query As String) As String
        Return GetPage(query).Content.ReadAsStringAsync().Result
    End Function

    ' The investigation column of the result rows, in the order shown.
    Private Shared Function Investigations(ByVal html As String) As String()
        ' Because the page HTML-encodes its cells, cell text holds no raw "<", and [^<]* spans a
        ' whole cell. The group cell is skipped and the investigation cell is captured.
        Return Regex.Matches(html, "<tr class=""Rad""><td>[^<]*</td><td>([^<]*)</td>").Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    ''' <summary>
    ''' The expected attributes are id, type and value in that order, as the page renders them. Any
    ''' other order would make the Contains checks fail.
    ''' </summary>
    Private Shared Function HiddenField(ByVal id As String, ByVal value As String) As String
        Return "id=""" & id & """ type=""hidden"" value=""" & value & """"
    End Function

    ' The async postback that btSort's click sends through UpdatePanel1.
    Private Shared Function SortPostback(ByVal sortMode As String) As String
        ' A fresh GET supplies the view state and event validation values that the server needs in
        ' order to accept the postback.
        Dim html As String = GetHtml("PT_NO=RT1")
        ' The ScriptManager1 entry names the panel and the control that triggered it. __ASYNCPOST,
        ' together with the X-MicrosoftAjax header, makes this a partial postback, so the reply
        ' comes in delta format rather than as a full page.
        Dim form As New Dictionary(Of String, String) From {
            {"ScriptManager1", "UpdatePanel1|btSort"}, {"__EVENTTARGET", "btSort"}, {"__EVENTARGUMENT", ""},
            {"__VIEWSTATE", Regex.Match(html, "id=""__VIEWSTATE"" value=""([^""]*)""").Groups(1).Value},
            {"__EVENTVALIDATION", Regex.Match(html, "id=""__EVENTVALIDATION"" value=""([^""]*)""").Groups(1).Value},
            {"hidSortMode", sortMode}, {"__ASYNCPOST", "true"}}
        Using request As New HttpRequestMessage(HttpMethod.Post, PageUrl & "?PT_NO=RT1")
            request.Headers.Add("X-MicrosoftAjax", "Delta=true")
            request.Content = New FormUrlEncodedContent(form)
            Return Client.SendAsync(request).Result.Content.ReadAsStringAsync().Result
        End Using
    End Function

    <Fact>
    Public Sub ServesThePageWithEachQueryValueInItsScript()
        ' Every query value that the page script reads is supplied, so each one can be found
        ' echoed in the script.
        Dim response As HttpResponseMessage = GetPage("PT_NO=P1&CallFrom=DIS&Page=PRINT&RadFormat=FormatI&VisitNo=7")
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Dim html As String = response.Content.ReadAsStringAsync().Result
        For Each part As String In {"Radiology Results</div>", "id=""form1""", "id=""divTopBar""", "id=""divToolHead""",
                                    "id=""UpdatePanel1""", "id=""hidFdte""", "id=""hidTdte""", "id=""hddocode""",
                                    "id=""hdnPdCode""", "id=""btSort""", "id=""divFooterTools""", "</form>" & vbCrLf & "</body>"}
            Assert.Contains(part, html)
        Next
        ' The markup embeds query values in single-quoted script strings, and these checks pin the
        ' exact text produced for each of them.
        Assert.Contains("if ('DIS' == ""DIS"" || 'DIS' == ""DISCHARGE"" || 'PRINT' == ""Treatment"" || 'DIS' == ""PNS"")", html)
        Assert.Contains("if ('PRINT' == ""PRINT"")", html)
        Assert.Contains("if ('FormatI' == ""FormatI"")", html)
        Assert.Contains("PT_NO="" + 'P1' + ""&DoCode=""", html)
        Assert.Contains("'&VisitNo=' + '7' + '&VisitDate='", html)
        Assert.Contains("'&RadFormat=' + 'FormatI');", html)
        Assert.Contains("if ('P1' == """")", html)
        Assert.Contains("if ('a\u0027b' == ""DIS""", GetHtml("CallFrom=a%27b"))
    End Sub

    <Fact>
    Public Sub RefusesMarkupInTheQuery()
        ' ASP.NET request validation rejects markup in the query before the page runs, answering
        ' 500 with its "potentially dangerous" message.
        Dim response As HttpResponseMessage = GetPage("PT_NO=%3Cscript%3E")
        Assert.Equal(HttpStatusCode.InternalServerError, response.StatusCode)
        Assert.Contains("potentially dangerous", response.Content.ReadAsStringAsync().Result)
    End Sub

    <Fact>
    Public Sub ShowsThePatientsResultsByGroupWithTheLatestVisit()
        Dim html As String = GetHtml("PT_NO=RT1")
        ' The first load shows group order, the same order that the "G" postback produces below.
        Assert.Equal({"USG Pelvis", "USG Abdomen", "Chest PA"}, Investigations(html))
        Assert.Contains("<td id=""tdHDetail""", html)
        Assert.Contains("<td>Nodule &lt; 5 mm &amp; clear angles</td>", html)
        ' The date span, the date list and the hidFdte/hidTdte range are all derived from the same
        ' distinct visit dates, with the latest first.
        Assert.Contains(">05/03/2026</span>", html)
        Assert.Contains(">Dr. Ben Ito</span>", html)
        Assert.Contains("<div>05/03/2026</div><div>10/01/2026</div>", html)
        Assert.Contains(HiddenField("hidFdte", "10/01/2026"), html)
        Assert.Contains(HiddenField("hidTdte", "05/03/2026"), html)
        ' hddocode holds the doctor code from the row of the latest visit.
        Assert.Contains(HiddenField("hddocode", "D02"), html)
    End Sub

    <Fact>
    Public Sub VisitNoNarrowsTheResultsToThatVisit()
        ' VisitNo adds a visit_no filter, so the doctor shown becomes that visit's doctor.
        Dim html As String = GetHtml("PT_NO=RT1&VisitNo=11")
        Assert.Equal({"USG Abdomen"}, Investigations(html))
        Assert.Contains(">Dr. Asha Rao</span>", html)
        Assert.Contains(HiddenField("hddocode", "D01"), html)
    End Sub

    <Fact>
    Public Sub SaysSoWhenThePatientHasNoResults()
        Dim html As String = GetHtml("PT_NO=NOBODY")
        Assert.Contains(">No radiology results found.</div>", html)
        ' LoadResults returns before it sets hidFdte, so the control renders with no value
        ' attribute.
        Assert.Contains("id=""hidFdte"" type=""hidden"" />", html)
    End Sub

    <Fact>
    Public Sub SortPostbackReordersTheResults()
        Dim byDate As String = SortPostback("D")
        ' The delta reply carries the re-rendered UpdatePanel1 section.
        Assert.Contains("|updatePanel|UpdatePanel1|", byDate)
        ' Date order leaves the relative order of the first two rows unfixed, so they are compared
        ' after sorting by name.
        Assert.Equal({"Chest PA", "USG Pelvis"}, Investigations(byDate).Take(2).OrderBy(Function(name) name))
        Assert.Equal("USG Abdomen", Investigations(byDate).Last())
        ' The posted sort mode comes back in the reply's hidden field.
        Assert.Contains(HiddenField("hidSortMode", "D"), byDate)
        ' Posting "G", like any value other than "D", restores group order.
        Assert.Equal({"USG Pelvis", "USG Abdomen", "Chest PA"}, Investigations(SortPostback("G")))
    End Sub
End Class
