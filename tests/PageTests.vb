''' <summary>
''' Uses the OT Booking Status Report on the site that test.sh starts, as a browser does.
''' </summary>
Public Class PageTests
    Private Const PagePath = "/Theatre/OTBookingStatusReport.aspx"
    ''' <summary>
    ''' The log tests can only see growth if this path resolves to the same file that the site
    ''' appends to.
    ''' </summary>
    Private Shared ReadOnly LogFile As String = IO.Path.Combine(AppContext.BaseDirectory, "../../../../logs/ot.log")

    ''' <summary>A browser of its own, with its own session; signed in through the sign-in stand-in when user is given.</summary>
    Private Shared Function Browser(Optional user As String = Nothing) As HttpClient
        ' Each client has its own cookie container, so a sign-in session stays with that client
        ' and tests never share one. The port comes from PORT, or 8080 when it is unset.
        Dim client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer}) With {
            .BaseAddress = New Uri("http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080"))}
        ' Waiting here ensures the session holds the user name before the caller's first request.
        If user IsNot Nothing Then client.GetStringAsync("/stubs/Login.ashx?user=" & user).Wait()
        Return client
    End Function

    Private Shared Function LogLength() As Long
        ' A missing log counts as length 0, so a failure that creates the file still shows as
        ' growth.
        Return If(IO.File.Exists(LogFile), New IO.FileInfo(LogFile).Length, 0)
    End Function

    Private Shared Function Day(daysBack As Integer) As String
        ' The invariant culture keeps the slashes whatever the machine's culture is. For example,
        ' Day(3) is three days before today, the expected default start date.
        Return Date.Today.AddDays(-daysBack).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' The report from 01/03/2026 to 05/03/2026 as Show lists it: the headings, then a line a row, cells joined by |.
    ''' </summary>
    Private Shared Function Report(client As HttpClient, theatre As String, detailed As Boolean) As String()
        ' The anonymous members theatre and detailed take their names from the parameters, so the
        ' JSON keys match the page method's parameter names.
        Dim body = JsonSerializer.Serialize(New With {.fromDate = "01/03/2026", .toDate = "05/03/2026", theatre, detailed})
        Dim response = client.PostAsync(PagePath & "/GetBookingStatus", New StringContent(body, Text.Encoding.UTF8, "application/json")).Result
        response.EnsureSuccessStatusCode()
        ' The page method's result arrives wrapped in the property "d", with one object for each
        ' row.
        Dim rows = JsonDocument.Parse(response.Content.ReadAsStringAsync().Result).RootElement.GetProperty("d").EnumerateArray().ToList()
        ' Headings come from the first row's property names, so an empty result gives an empty
        ' array with no heading line.
        Return rows.Take(1).Select(Function(row) String.Join("|", row.EnumerateObject().Select(Function(cell) cell.Name))).
            Concat(rows.Select(Function(row) String.Join("|", row.EnumerateObject().Select(Function(cell) cell.Value.ToString())))).ToArray()
    End Function

    <Fact>
    Public Sub SignedInPageShowsDefaultDatesAndTheTheatres()
        Dim html = Browser("nurse").GetStringAsync(PagePath).Result

        Assert.Matches($"id=""txtFrom""[^>]* value=""{Day(3)}""", html)
        Assert.Matches($"id=""txtTo""[^>]* value=""{Day(0)}""", html)
        Assert.Contains("id=""chkDetailedReport"" type=""checkbox"" checked=""checked""", html)
        Dim options = Regex.Matches(html, "<option value=""(.*?)"">(.*?)</option>").Select(Function(m) m.Groups(1).Value & "=" & m.Groups(2).Value)
        ' All comes first, then the theatres sorted by description, as GetTheatreDetails orders
        ' them.
        Assert.Equal({"All=All", "OT2=Cardiac Theatre", "OT3=Eye Theatre", "OT1=Main Theatre"}, options)
    End Sub

    <Fact>
    Public Sub PageWithoutSignInShowsTheErrorAndLogsIt()
        Dim before = LogLength()
        Dim html = Browser().GetStringAsync(PagePath).Result

        ' With no signed-in user, the page load fails and registers a ShowError startup script
        ' instead of filling the controls.
        Assert.Matches("<script type=""text/javascript"">//<!\[CDATA\[\s*ShowError\('Error','Error On Page Load'\);", html)
        Assert.DoesNotContain("<option", html)
        Assert.DoesNotMatch("id=""txtFrom""[^>]* value=", html)
        Assert.True(LogLength() > before)
    End Sub

    <Fact>
    Public Sub DetailedReportListsTheBookingsOfTheRangeByDateThenNumber()
        Dim client = Browser("nurse")

        Assert.Equal({"Booking No|Date|Theatre|Patient|Surgery|Status",
                      "2|01/03/2026|Main Theatre|Ben Thomas|Hernia repair|Completed",
                      "3|03/03/2026|Main Theatre|Carla Dsouza|Cholecystectomy|Cancelled",
                      "4|05/03/2026|Main Theatre|Dev Menon|Knee arthroscopy|Booked"}, Report(client, "OT1", True))
        ' With All, the bookings of every theatre interleave by date and then number, so only the
        ' first column is compared.
        Assert.Equal({"Booking No", "2", "6", "3", "7", "4"}, Report(client, "All", True).Select(Function(row) row.Split("|"c)(0)))
    End Sub

    <Fact>
    Public Sub SummaryCountsTheBookingsOfEachTheatreAndStatus()
        ' Rows are sorted by theatre and then status, following ORDER BY 1, 2.
        Assert.Equal({"Theatre|Status|Bookings", "Cardiac Theatre|Booked|2", "Main Theatre|Booked|1", "Main Theatre|Cancelled|1", "Main Theatre|Completed|1"},
                     Report(Browser("nurse"), "All", False))
    End Sub

    <Fact>
    Public Sub ReportWithoutSignInFailsAndLogsIt()
        Dim before = LogLength()

        ' The method's exception reaches the client as HTTP 500, which EnsureSuccessStatusCode
        ' turns into an HttpRequestException carrying that status.
        Assert.Equal(HttpStatusCode.InternalServerError, Assert.Throws(Of HttpRequestException)(Sub() Report(Browser(), "All", True)).StatusCode)
        Assert.True(LogLength() > before)
    End Sub
End Class
