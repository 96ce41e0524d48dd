''' <summary>
''' Checks in headless Chromium that Shared.aspx holds two sections, each a caption plus an iframe:
''' shared resources loads ManageShares.aspx, and connect to share loads ManageConnections.aspx.
''' </summary>
<Collection("Site")>
Public Class SharedTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTheSharesAndConnectionsSectionsInTheBrowser()
        _site.Chromium.SignIn("erin", "Shared.aspx")
        Assert.Equal("Shared resources ManageShares.aspx|Connect to share ManageConnections.aspx", _site.Chromium.Run(
            "return $('#_SharedResources, #_ConnectToShare').map(function () { return $(this).children('.options_form_caption').text() + ' ' + $(this).children('iframe').attr('src'); }).get().join('|');"))
    End Sub
End Class
