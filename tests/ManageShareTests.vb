''' <summary>
''' Checks in headless Chromium that adding a share with a blank mailbox name shows the alert, and
''' that the shares list, read back through LIBAjax_ServerRequest, stays empty.
''' </summary>
<Collection("Site")>
Public Class ManageShareTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub RefusesAnEmptyMailboxName()
        _site.Chromium.SignIn("sharetest", "ManageShare.aspx?Folder=Inbox")
        ' window.alert is replaced so the script can capture the message and return it together
        ' with the list length.
        Assert.Equal("Enter a mailbox name. 0", _site.Chromium.Run(
            "var shown; window.alert = function (text) { shown = text; }; $('#txtMailbox').val(' '); $('input[value=Add]').click();" &
            "return shown + ' ' + JSON.parse(LIBAjax_ServerRequest('LIST-READ', 'List=shares')).length;"))
    End Sub
End Class
