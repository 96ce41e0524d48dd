''' <summary>
''' Checks that the activity chart links the stylesheet for the skin and theme that the sign-in
''' query put into the session, here Blue and Dark.
''' </summary>
<Collection("Site")>
Public Class ActivityChartTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub LinksTheSessionsThemeStyle()
        Dim page As String = _site.SignIn("erin", "example.com", "&skin=Blue&theme=Dark").Page("ActivityChart")
        Assert.Contains("<link rel=""stylesheet"" type=""text/css"" href=""/Mondo/Skins/Blue/Dark.css"" />", page)
    End Sub
End Class
