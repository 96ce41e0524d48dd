''' <summary>
''' Checks the access-denied page for a signed-in mailbox: it must forbid caching, count as expired
''' at once, and carry its English title and the script translation of its token.
''' </summary>
<Collection("Site")>
Public Class AccessDeniedTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ExpiresAtOnceAndCarriesTheScriptTranslations()
        Dim response As HttpResponseMessage = _site.SignIn("erin", "example.com").Response("Mondo/lang/sys/Forms/AccessDenied.aspx")
        Dim page As String = response.Content.ReadAsStringAsync().Result
        Assert.True(response.Headers.CacheControl.NoCache)
        Assert.Equal("-1", response.Content.Headers.GetValues("Expires").Single())
        Assert.Contains("<title>Access denied</title>", page)
        Assert.Contains("ScriptTranslations[""[ME_TXT-AccessDenied]""] = ""Access denied"";", page)
    End Sub
End Class
