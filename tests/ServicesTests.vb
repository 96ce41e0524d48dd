''' <summary>
''' Checks the services page. Its title and logo come from PageTitle and ShowLogo in system.txt, and
''' each name=URL line of services.txt becomes a link. The page's background colour is checked for
''' the default and the Dark theme.
''' </summary>
<Collection("Site")>
Public Class ServicesTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTitleLogoAndServicesFromTheSettings()
        _site.WriteData("system.txt", "PageTitle=Our services" & vbLf & "ShowLogo=1")
        _site.WriteData("services.txt", "Files=https://files.example.com/?a=1&b=2" & vbLf & "Chat=https://chat.example.com/")
        ' The skin=Blue sign-in value picks the logo's folder under /Mondo/Skins.
        Dim page As String = _site.SignIn("sven", "example.com", "&skin=Blue").Page("Services")
        Assert.Contains("<title>Our services</title>", page)
        Assert.Contains("url(/Mondo/Skins/Blue/images/services_logo.png)", page)
        Assert.Contains("<div class=""services_logo_shell"">", page)
        ' The & in the configured URL must be HTML-encoded as &amp; inside the href.
        Assert.Contains("<a class=""services_item"" href=""https://files.example.com/?a=1&amp;b=2"">Files</a>", page)
        Assert.Contains("<a class=""services_item"" href=""https://chat.example.com/"">Chat</a>", page)
        Assert.Contains("body{background:#ffffff;", page)
    End Sub

    <Fact>
    Public Sub DarkThemeAndHiddenLogo()
        _site.WriteData("system.txt", "PageTitle=Our services" & vbLf & "ShowLogo=0")
        Dim page As String = _site.SignIn("sven", "example.com", "&theme=Dark").Page("Services")
        ' #1e1e1e is the dark body background and #ffffff the light one, so only the dark one may
        ' appear.
        Assert.Contains("body{background:#1e1e1e;", page)
        Assert.DoesNotContain("body{background:#ffffff;", page)
        Assert.DoesNotContain("services_logo_shell", page)
    End Sub
End Class
