Imports System.IO
Imports System.Text
Imports System.Web.Script.Serialization

''' <summary>Talks to the started site (./run test) as a browser would, cookies kept.</summary>
Public Class Browser
    ''' <summary>
    ''' This must be the address where the site under test is listening. Page is the calendar page,
    ''' and its page methods are posted to.
    ''' </summary>
    Public Const Site As String = "http://127.0.0.1:8080"
    Public Const Page As String = Site & "/Theatre/TheatreCalendarView.aspx"
    ''' <summary>
    ''' This goes four folders up from the test binaries and then into src. The tests read the
    ''' page's markup and the error log from there.
    ''' </summary>
    Public Shared ReadOnly SiteRoot As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "src"))
    Public Shared ReadOnly LogFile As String = Path.Combine(SiteRoot, "App_Data", "ErrorLog.txt")

    ''' <summary>
    ''' The cookie container carries the session cookie from sign-in into later requests. Redirects
    ''' are not followed, so a test sees a 302 itself.
    ''' </summary>
    Private ReadOnly _client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = False})

    ''' <summary>
    ''' The sign-in handler copies the query values into the session. Only its session cookie
    ''' matters here, and the redirect it answers with is not followed.
    ''' </summary>
    Public Shared Function SignedIn(ByVal query As String) As Browser
        Dim b As New Browser
        b.Send(Site & "/Login.aspx?" & query)
        Return b
    End Function

    Public Function Send(ByVal url As String) As HttpResponseMessage
        ' Result blocks until the response arrives, which keeps each test synchronous.
        Return _client.GetAsync(url).Result
    End Function

    Public Function GetText(ByVal url As String) As String
        Dim response As HttpResponseMessage = Send(url)
        ' A redirect to sign-in fails here instead of returning the sign-in markup.
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Return response.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>Calls a page method and returns its answer's "d".</summary>
    Public Function CallMethod(ByVal name As String, ByVal json As String) As String
        Dim response As HttpResponseMessage = _client.PostAsync(Page & "/" & name, New StringContent(json, Encoding.UTF8, "application/json")).Result
        ' ASP.NET page methods wrap their return value in a JSON object under the key "d".
        Dim answer = New JavaScriptSerializer().Deserialize(Of Dictionary(Of String, Object))(response.Content.ReadAsStringAsync().Result)
        Return CStr(answer("d"))
    End Function

    Public Function Grid(ByVal theatreCode As String, ByVal currentDate As String) As String
        ' The JSON is built by concatenation, so the arguments must not contain quotes or
        ' backslashes.
        Return CallMethod("LoadCalendarView", "{""Param"":{""TheatreCode"":""" & theatreCode & """,""CurrentDate"":""" & currentDate & """}}")
    End Function

    Public Shared Function Today(ByVal format As String) As String
        ' The invariant culture gives the same day and month names as the server's invariant
        ' formatting, whatever the test machine's culture.
        Return Date.Today.ToString(format, Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
