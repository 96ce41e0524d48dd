Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The site as the start command serves it, on a free loopback port, with a mail server folder of
''' its own that tests write to. Shared by every test in the "Site" collection; stopped at the end.
''' </summary>
Public Class Site
    Implements IDisposable

    Public ReadOnly MailServerFolder As String = Path.Combine(Path.GetTempPath(), "site-tests-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Port As Integer
    Private ReadOnly _server As Process
    Private _chromium As Chromium

    Public Sub New()
        Directory.CreateDirectory(MailServerFolder)
        WriteData("hosts.txt", "127.0.0.1=example.com")
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Dim repo As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(repo, "start.sh"))
            repo = Path.GetDirectoryName(repo)
        Loop
        Dim start As New ProcessStartInfo("setsid", "bash start.sh") With {.WorkingDirectory = repo, .UseShellExecute = False}
        start.EnvironmentVariables("PORT") = Port.ToString()
        start.EnvironmentVariables("NO_BUILD") = "1"
        start.EnvironmentVariables("MAILSERVER_DIR") = MailServerFolder
        start.EnvironmentVariables("SITE_DIR") = Path.Combine(MailServerFolder, "site")
        _server = Process.Start(start)
        Dim deadline As DateTime = DateTime.Now.AddSeconds(90)
        Do
            Threading.Thread.Sleep(500)
            Try
                If New Browser(Me).Response("SignIn.ashx").StatusCode <> HttpStatusCode.BadGateway Then Exit Do
            Catch ex As AggregateException When DateTime.Now < deadline
            End Try
        Loop
    End Sub

    ''' <summary>Writes a file of the mail server stand-in's folder, e.g. "system.txt".</summary>
    Public Sub WriteData(relativePath As String, text As String)
        Dim fullName As String = Path.Combine(MailServerFolder, relativePath)
        Directory.CreateDirectory(Path.GetDirectoryName(fullName))
        File.WriteAllText(fullName, text)
    End Sub

    ''' <summary>A browser signed in through the sign-in stand-in with these query values.</summary>
    Public Function SignIn(user As String, postoffice As String, Optional more As String = "") As Browser
        Dim browser As New Browser(Me)
        browser.Response($"SignIn.ashx?user={user}&postoffice={postoffice}{more}")
        Return browser
    End Function

    ''' <summary>The one headless Chromium of the tests, started when first asked for.</summary>
    Public ReadOnly Property Chromium As Chromium
        Get
            If _chromium Is Nothing Then _chromium = New Chromium(Me)
            Return _chromium
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        _chromium?.Dispose()
        Process.Start("kill", "-TERM -- -" & _server.Id).WaitForExit()
        _server.WaitForExit(10000)
    End Sub

End Class

''' <summary>One browser: its own cookies, so its own session.</summary>
Public Class Browser
    Private ReadOnly _client As HttpClient

    Public Sub New(site As Site)
        _client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = False}) With {
            .BaseAddress = New Uri($"http://127.0.0.1:{site.Port}/")}
    End Sub

    Public Function Response(path As String, Optional form As Dictionary(Of String, String) = Nothing) As HttpResponseMessage
        If form Is Nothing Then Return _client.GetAsync(path).Result
        Return _client.PostAsync(path, New FormUrlEncodedContent(form)).Result
    End Function

    ''' <summary>The page's text; fails on any status but success.</summary>
    Public Function [Get](path As String, Optional form As Dictionary(Of String, String) = Nothing) As String
        Dim result As HttpResponseMessage = Response(path, form)
        Dim text As String = result.Content.ReadAsStringAsync().Result
        If Not result.IsSuccessStatusCode Then Throw New HttpRequestException($"{path}: {CInt(result.StatusCode)} {text}")
        Return text
    End Function

    ''' <summary>A page of the options forms folder.</summary>
    Public Function Page(name As String, Optional query As String = "") As String
        Return [Get]($"Mondo/lang/sys/Forms/{name}.aspx{query}")
    End Function
End Class

<CollectionDefinition("Site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of Site)
End Class
