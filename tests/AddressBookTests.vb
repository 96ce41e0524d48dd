<Collection("Site")>
Public Class AddressBookTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub ShowsTheSessionValuesAndTranslatedLabelsAndExpiresAtOnce()
        Dim response As HttpResponseMessage = _site.SignIn("abook", "example.com", "&skin=Blue").Response("Mondo/lang/sys/Forms/AddressBook.aspx")
        Dim page As String = response.Content.ReadAsStringAsync().Result
        Assert.Matches("var gValidationToken = '[0-9a-f]{32}';\s+var SkinRoot = 'Blue';", page)
        Assert.Contains("<title>Address book</title>", page)
        Assert.Contains("<h1>Address book</h1>", page)
        Assert.Contains("<option value=""Contacts"">Contacts</option>", page)
        Assert.True(response.Headers.CacheControl.NoCache)
    End Sub

    <Fact>
    Public Sub WritesEachArgumentAsAnEncodedStringOrItsDefault()
        Dim page As String = _site.SignIn("abook", "example.com").Page("AddressBook",
            "?AddressesTo=%22%3C%2Fscript%3E&AddressesCc=%27cc&AddressesBcc=b%40x&FieldTo=to%27&FieldCc=cc%22")
        Assert.Contains("var sAddrTo = ""\""\u003c/script\u003e"";", page)
        Assert.Contains("var sAddrCc = ""\u0027cc"";", page)
        Assert.Contains("var sAddrBcc = ""b@x"";", page)
        Assert.Contains("var CCFieldProvided = ""cc\"""" != """";", page)
        Assert.Contains("var BCCFieldProvided = """" != """";", page)
        Assert.Contains("var fieldTo = 'to\u0027';", page)
        Assert.Contains("var fieldCc = 'cc\""';", page)
        Assert.Contains("var fieldBcc = '';", page)
    End Sub

    <Fact>
    Public Sub ShowsTheDirectoryAndMobileColumnOnlyWhenSet()
        _site.WriteData("system.txt", "DirectoryEnabled=1")
        _site.WriteData("example.com/abook/settings.txt", "AddressBookView=Mobile")
        Dim browser As Browser = _site.SignIn("abook", "example.com")
        Dim page As String = browser.Page("AddressBook")
        Assert.Contains("<option value=""Directory"">Directory</option>", page)
        Assert.Contains("if (DdSource.selectedIndex == 1) iSource = 1;", page)
        Assert.Contains("<li class=""dropDown_icon_tick"">Phone (m)", page)

        _site.WriteData("system.txt", "DirectoryEnabled=0")
        _site.WriteData("example.com/abook/settings.txt", "")
        page = browser.Page("AddressBook")
        Assert.DoesNotContain(">Directory</option>", page)
        Assert.DoesNotContain("DdSource.selectedIndex", page)
        Assert.Contains("<li class=""dropDown_icon_blank"">Phone (m)", page)
    End Sub
End Class
