Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>Runs against the site that ./run test starts with stubs/SampleData.sql.</summary>
Public Class CalendarTests
    Private Shared Function Options(ByVal page As String) As String()
        ' Each option's text is captured in document order, with entities left encoded, such as
        ' "Eye &amp; ENT Theatre".
        Return Regex.Matches(page, "<option[^>]*>([^<]*)</option>").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    ''' <summary>The cells of the grid row whose label is given: the label, then the seven days.</summary>
    Private Shared Function Row(ByVal grid As String, ByVal label As String) As String()
        ' The label must sit on its own line inside a cell. Single throws if no row or more than
        ' one row matches, which fails the test.
        Dim tr As String = grid.Split({"<tr>"}, StringSplitOptions.None).Single(Function(r) r.Contains(">" & vbLf & label & vbLf & "<"))
        ' Skip(1) drops the text before the first cell. Index 0 is then the label and indexes 1 to
        ' 7 are the days, today first.
        Return tr.Split({"<td"}, StringSplitOptions.RemoveEmptyEntries).Skip(1).ToArray()
    End Function

    <Fact>
    Public Sub PageLoadSignedInShowsOutletTheatresTodayAndHospital()
        Dim page As String = Browser.SignedIn("HoCode=HO1&OutletCode=OU1").GetText(Browser.Page)
        Assert.Equal({"Eye &amp; ENT Theatre", "--All--", "Main Theatre"}, Options(page))
        Dim order As String() = {"<style type=""text/css"">", "function PrintElemForBilling", "</head>", "ScriptResource.axd",
            "id=""hidCurDate"" type=""hidden"" value=""" & Browser.Today("dd/MM/yyyy") & """", "id=""ddlTheatreList""",
            ">St Anne General Hospital</h1>", ">12 Harbour Road<br/>Westfield<br/>Northshire<br/>NS4 2AB<br/>+44 1234 567890<br/>www.stanne.example<br/>theatres@stanne.example</span>", "</html>"}
        ' Each search starts where the previous part was found, so a part that is present but
        ' earlier than the one before it also fails.
        Dim at As Integer = 0
        For Each part As String In order
            at = page.IndexOf(part, at, StringComparison.Ordinal)
            Assert.True(at >= 0, "missing or out of order: " & part)
        Next
    End Sub

    ''' <summary>The markup text after the last <paramref name="after"/> and before the last <paramref name="before"/>.</summary>
    Private Shared Function Between(ByVal text As String, ByVal after As String, ByVal before As String) As String
        ' Last occurrences are used, so anchors that appear more than once in the markup resolve
        ' to their final copy.
        Dim start As Integer = text.LastIndexOf(after, StringComparison.Ordinal) + after.Length
        Return text.Substring(start, text.LastIndexOf(before, StringComparison.Ordinal) - start)
    End Function

    <Fact>
    Public Sub PageCarriesItsScriptWeekControlsAndPrintAreaIntact()
        Dim page As String = Browser.SignedIn("HoCode=HO1&OutletCode=OU1").GetText(Browser.Page)
        Dim markup As String = File.ReadAllText(Path.Combine(Browser.SiteRoot, "Theatre", "TheatreCalendarView.aspx"))
        ' Each span of markup between fixed anchors must reach the rendered page unchanged.
        Assert.Contains(Between(markup, "href=""../css/NSStyle.css"" type=""text/css"" />", "</head>"), page)
        Assert.Contains(Between(markup, "</asp:DropDownList>", "<h1"), page)
        Assert.Contains(Between(markup, "</span>", "</ContentTemplate>"), page)
        ' A fresh browser with no session fetches the script, so the file is served without
        ' sign-in.
        Assert.Contains("jQuery", New Browser().GetText(Browser.Site & "/js/jquerylatest.js"))
    End Sub

    <Fact>
    Public Sub LoadCalendarViewShowsSevenDaysAndTheBookingsInTheirCells()
        Dim grid As String = Browser.SignedIn("HoCode=HO1&OutletCode=OU1").Grid("TH1", Browser.Today("dd/MM/yyyy"))
        Dim days = Enumerable.Range(0, 7).Select(Function(i) Date.Today.AddDays(i).ToString("dddd, dd MMM yyyy", Globalization.CultureInfo.InvariantCulture))
        ' Each header cell carries its date on its own line. The test expects seven consecutive
        ' days from today in "dddd, dd MMM yyyy" form.
        Assert.Equal(days, Regex.Matches(grid, "<th style='width:[^']*%;'>\n([^\n]*)\n").Cast(Of Match).Select(Function(m) m.Groups(1).Value))
        Dim tableA As String() = Row(grid, "Table A")
        ' The count is the label cell plus seven day cells.
        Assert.Equal(8, tableA.Length)
        Assert.Contains("<div class='TimeDiv'>08:30 AM - 10:30 AM</div>", tableA(1))
        Assert.Contains("<div class='SurgeryNameDiv' title='Surgery Name'>Appendectomy</div>", tableA(1))
        ' Within a cell, the 08:30 booking must come before the 01:00 PM one.
        Assert.True(tableA(1).IndexOf("08:30 AM") < tableA(1).IndexOf("01:00 PM"), "bookings by start time")
        Assert.Contains("Knee Replacement", Row(grid, "Table B")(2))
        ' Cardiac bookings belong to another theatre, so a TH1 grid must not show them.
        Assert.DoesNotContain("Cardiac", grid)
    End Sub

    <Fact>
    Public Sub SetNextDateMovesOneWeekOn()
        ' Adding seven days crosses the year: 28/12/2026 plus 7 days is 04/01/2027.
        Assert.Equal("04/01/2027", Browser.SignedIn("HoCode=HO1&OutletCode=OU1").CallMethod("SetNextDate", "{""Data"":""28/12/2026""}"))
    End Sub

    <Fact>
    Public Sub SetPrevDateMovesOneWeekBack()
        Assert.Equal("28/12/2026", Browser.SignedIn("HoCode=HO1&OutletCode=OU1").CallMethod("SetPrevDate", "{""Data"":""04/01/2027""}"))
    End Sub

    <Fact>
    Public Sub CmoduleWEListsTheHospitalsTheatresOfEveryOutlet()
        ' With Cmodule=WE the list also holds Cardiac Theatre, which the plain page for OU1 leaves
        ' out.
        Dim page As String = Browser.SignedIn("HoCode=HO1&OutletCode=OU1").GetText(Browser.Page & "?Cmodule=WE")
        Assert.Equal({"Cardiac Theatre", "--All--", "Eye &amp; ENT Theatre", "Main Theatre"}, Options(page))
    End Sub

    <Fact>
    Public Sub SessionWithoutHoCodeStillAnswersAndLogsTheFailure()
        ' The line count is taken first, so the check works whether or not the log already exists.
        Dim before As Integer = If(File.Exists(Browser.LogFile), File.ReadAllLines(Browser.LogFile).Length, 0)
        Dim page As String = Browser.SignedIn("OutletCode=OU1").GetText(Browser.Page)
        ' Without HoCode, the list falls back to the single "--Select--" entry.
        Assert.Equal({"--Select--"}, Options(page))
        Assert.Contains("<input name=""hidCurDate"" id=""hidCurDate"" type=""hidden"" />", page)
        ' The failed load must add exactly one log line, and its text names Page_Load.
        Assert.Equal(before + 1, File.ReadAllLines(Browser.LogFile).Length)
        Assert.Contains("Method : Page_Load", File.ReadAllLines(Browser.LogFile).Last())
    End Sub

    <Fact>
    Public Sub NoSessionIsSentToTheSignInPage()
        ' A fresh browser has no session cookie, so CheckSession finds an empty session and
        ' redirects.
        Dim response As HttpResponseMessage = New Browser().Send(Browser.Page)
        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        ' The "~/" in the redirect target resolves to the site root, giving "/Login.aspx".
        Assert.Equal("/Login.aspx", response.Headers.Location.OriginalString)
    End Sub

    <Fact>
    Public Sub AllTheatresPrefixEachTableWithItsEncodedTheatreName()
        ' Theatre code "0" asks for every theatre. Each row label then reads "theatre name - table
        ' name", with the theatre name HTML-encoded.
        Dim grid As String = Browser.SignedIn("HoCode=HO1&OutletCode=OU1").Grid("0", Browser.Today("dd/MM/yyyy"))
        Assert.Equal({"Cardiac Theatre - Table A", "Eye &amp; ENT Theatre - Table A", "Main Theatre - Table A", "Main Theatre - Table B"},
                     Regex.Matches(grid, "<td style='width:8%;'>\n([^\n]*)\n").Cast(Of Match).Select(Function(m) m.Groups(1).Value))
        ' Index 4 is the fourth day cell, which is today plus three days.
        Assert.Contains("Cataract Surgery", Row(grid, "Eye &amp; ENT Theatre - Table A")(4))
        Assert.DoesNotContain("Bypass Surgery", grid)
    End Sub

    <Fact>
    Public Sub UnreadableCurrentDateStartsTodayAndMissingKeyGivesNothing()
        Dim b As Browser = Browser.SignedIn("HoCode=HO1&OutletCode=OU1")
        ' "2026-12-31" does not fit dd/MM/yyyy, so the grid starts today. The piece after the
        ' first "</th>" holds the first day's header.
        Assert.Contains(Browser.Today("dddd, dd MMM yyyy"), b.Grid("TH1", "2026-12-31").Split({"</th>"}, StringSplitOptions.None)(1))
        ' When CurrentDate is absent, the method answers with an empty string.
        Assert.Equal("", b.CallMethod("LoadCalendarView", "{""Param"":{""TheatreCode"":""TH1""}}"))
    End Sub

    <Fact>
    Public Sub StatusLabelsShowArrForArdAndNoneForAnUnknownStatus()
        Dim grid As String = Browser.SignedIn("HoCode=HO1&OutletCode=OU1").Grid("TH1", Browser.Today("dd/MM/yyyy"))
        ' Status ARD is shown as the label ARR with the title Arrived.
        Assert.Contains("Hernia Repair</div>" & vbLf & "<div class='BookStatusDiv' title='Arrived'>ARR</div>", grid)
        ' A booking with an unknown status gets no status div, so its cell closes right after the
        ' surgery name.
        Assert.Contains("Skin Biopsy</div>" & vbLf & "</td>", Row(grid, "Table B")(1))
    End Sub
End Class
