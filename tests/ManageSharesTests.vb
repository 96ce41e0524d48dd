''' <summary>
''' Drives folder sharing in headless Chromium. Choosing Inbox on ManageShares.aspx leads to
''' ManageShare.aspx?Folder=Inbox, where a mailbox and an access level are added. Both pages are
''' then reopened to check what was stored.
''' </summary>
<Collection("Site")>
Public Class ManageSharesTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub SharesAFolderWithAMailboxInTheBrowser()
        ' Each folders.txt line is a folder name, a tab and a number. The empty shares.txt means
        ' the single share row read later can only be this test's.
        _site.WriteData("example.com/alice/folders.txt", "Inbox" & vbTab & "0")
        _site.WriteData("example.com/alice/shares.txt", "")
        Dim chromium As Chromium = _site.Chromium
        chromium.SignIn("alice", "ManageShares.aspx")
        chromium.Run("$('#lstFolder').val('Inbox'); $('input[value=Add]').click();")
        ' Waits until the browser is on the Inbox share page and its access list has options
        ' before filling it in.
        chromium.WaitFor("return location.search == '?Folder=Inbox' && $('#lstAccess option').length;")
        chromium.Run("$('#txtMailbox').val('bob'); $('#lstAccess').val('1'); $('input[value=Add]').click();")
        chromium.Open("ManageShare.aspx?Folder=Inbox")
        Assert.Equal("Inbox bob 1", chromium.Run("return $('#FolderName').text() + ' ' + $('tr.share td:first').text() + ' ' + $('tr.share select').val();"))
        chromium.Open("ManageShares.aspx")
        ' The shares list must link to the folder's page and show the access level chosen above.
        Assert.Equal("ManageShare.aspx?Folder=Inbox 1", chromium.Run("return $('tr.share a').attr('href') + ' ' + $('tr.share td').eq(1).text();"))
        Assert.Empty(chromium.Errors())
    End Sub
End Class
