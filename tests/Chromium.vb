Imports System.Net
Imports System.Net.Sockets
Imports System.Web.Script.Serialization

''' <summary>
''' Debian's headless Chromium, driven through its chromedriver over WebDriver's HTTP protocol: a
''' browser as a user has it, signed in through the sign-in stand-in, that runs the pages' scripts.
''' Alerts and confirmations are accepted.
''' </summary>
Public Class Chromium
    Implements IDisposable

    Private ReadOnly _site As Site
    Private ReadOnly _driver As Process
    Private ReadOnly _client As HttpClient
    Private ReadOnly _json As New JavaScriptSerializer()
    Private ReadOnly _session As String

    Public Sub New(site As Site)
        _site = site
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        _driver = Process.Start(New ProcessStartInfo("chromedriver", "--port=" & port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        _client = New HttpClient() With {.BaseAddress = New Uri($"http://127.0.0.1:{port}/")}
        Dim deadline As DateTime = DateTime.Now.AddSeconds(30)
        Do
            Threading.Thread.Sleep(200)
            Try
                If _client.GetAsync("status").Result.IsSuccessStatusCode Then Exit Do
            Catch ex As AggregateException When DateTime.Now < deadline
            End Try
        Loop
        Dim options As New Dictionary(Of String, Object) From {
            {"binary", "/usr/bin/chromium"},
            {"args", {"--headless", "--no-sandbox", "--disable-gpu", "--disable-quic", "--no-first-run", "--disable-background-networking", "--disable-component-update", "--disable-sync"}}}
        Dim capabilities As New Dictionary(Of String, Object) From {
            {"goog:chromeOptions", options}, {"goog:loggingPrefs", New Dictionary(Of String, Object) From {{"browser", "ALL"}}}, {"unhandledPromptBehavior", "accept"}}
        _session = CStr(Command("session", New Dictionary(Of String, Object) From {{"capabilities", New Dictionary(Of String, Object) From {{"alwaysMatch", capabilities}}}})("sessionId"))
    End Sub

    ''' <summary>Signs in as the user of example.com, forgetting earlier errors, and opens the page of the options forms folder, e.g. "Mail.aspx#Blacklist".</summary>
    Public Sub SignIn(user As String, page As String)
        Errors()
        Open($"SignIn.ashx?user={user}&postoffice=example.com&ReturnUrl=" & Uri.EscapeDataString("/Mondo/lang/sys/Forms/" & page))
    End Sub

    ''' <summary>Opens a page of the options forms folder, or any path of the site, and waits for it to load.</summary>
    Public Sub Open(page As String)
        If Not page.Contains("/") AndAlso Not page.StartsWith("SignIn") Then page = "Mondo/lang/sys/Forms/" & page
        Command($"session/{_session}/url", New Dictionary(Of String, Object) From {{"url", $"http://127.0.0.1:{_site.Port}/{page}"}})
    End Sub

    ''' <summary>Runs the script's body in the page and returns what it returns.</summary>
    Public Function Run(script As String) As Object
        Return Command($"session/{_session}/execute/sync", New Dictionary(Of String, Object) From {{"script", script}, {"args", New Object() {}}})
    End Function

    ''' <summary>Runs the script's body until it returns a true value (at most ten seconds) and returns that value.</summary>
    Public Function WaitFor(script As String) As Object
        Dim deadline As DateTime = DateTime.Now.AddSeconds(10)
        Do
            Dim value As Object = Run(script)
            If value IsNot Nothing AndAlso Not Equals(value, False) AndAlso Not Equals(value, "") Then Return value
            If DateTime.Now > deadline Then Throw New TimeoutException(script)
            Threading.Thread.Sleep(100)
        Loop
    End Function

    ''' <summary>The script errors and failed loads the browser logged since the last call (a missing favicon aside).</summary>
    Public Function Errors() As String()
        Dim entries As IEnumerable = Command($"session/{_session}/se/log", New Dictionary(Of String, Object) From {{"type", "browser"}})
        Return entries.Cast(Of Dictionary(Of String, Object)).Where(Function(entry) CStr(entry("level")) = "SEVERE" AndAlso Not CStr(entry("message")).Contains("favicon.ico")).Select(Function(entry) CStr(entry("message"))).ToArray()
    End Function

    Private Function Command(path As String, body As Object) As Object
        Dim response As HttpResponseMessage = _client.PostAsync(path, New StringContent(_json.Serialize(body), Text.Encoding.UTF8, "application/json")).Result
        Dim answer As Dictionary(Of String, Object) = _json.Deserialize(Of Dictionary(Of String, Object))(response.Content.ReadAsStringAsync().Result)
        If Not response.IsSuccessStatusCode Then Throw New InvalidOperationException(CStr(CType(answer("value"), Dictionary(Of String, Object))("message")))
        Return answer("value")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _client.DeleteAsync($"session/{_session}").Wait()
        _driver.Kill()
    End Sub

End Class
