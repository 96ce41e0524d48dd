''' <summary>
''' Checks the address book page: the session values and translated labels it writes, how it writes
''' the query's address and field arguments into its script, and which parts the system and mailbox
''' settings switch on. Two browser tests drive the page's script. One sorts the mailbox's contacts
''' and moves a ticked one into To. The other lists the directory, narrows it by a search and adds
''' the one ticked match into Cc. Settings files are written before the sign-in, and one test
''' rewrites them to show that the next request reads them again.
''' </summary>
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
        ' The token is 32 hex digits, as Guid format N gives it at sign-in. The skin comes from
        ' the sign-in query.
        Assert.Matches("var gValidationToken = '[0-9a-f]{32}';\s+var SkinRoot = 'Blue';", page)
        Assert.Contains("<title>Address book</title>", page)
        Assert.Contains("<h1>Address book</h1>", page)
        Assert.Contains("<option value=""Contacts"">Contacts</option>", page)
        Assert.True(response.Headers.CacheControl.NoCache)
    End Sub

    <Fact>
    Public Sub WritesEachArgumentAsAnEncodedStringOrItsDefault()
        ' The query decodes to AddressesTo="</script>, AddressesCc='cc, AddressesBcc=b@x,
        ' FieldTo=to' and FieldCc=cc". FieldBcc is left out to check its default.
        Dim page As String = _site.SignIn("abook", "example.com").Page("AddressBook",
            "?AddressesTo=%22%3C%2Fscript%3E&AddressesCc=%27cc&AddressesBcc=b%40x&FieldTo=to%27&FieldCc=cc%22")
        Assert.Contains("var sAddrTo = ""\""\u003c/script\u003e"";", page)
        Assert.Contains("var sAddrCc = ""\u0027cc"";", page)
        Assert.Contains("var sAddrBcc = ""b@x"";", page)
        ' CCFieldProvided compares the written FieldCc with an empty string, so in the browser it
        ' is true here. BCCFieldProvided compares empty with empty and is false.
        Assert.Contains("var CCFieldProvided = ""cc\"""" != """";", page)
        Assert.Contains("var BCCFieldProvided = """" != """";", page)
        Assert.Contains("var fieldTo = 'to\u0027';", page)
        Assert.Contains("var fieldCc = 'cc\""';", page)
        Assert.Contains("var fieldBcc = '';", page)
    End Sub

    <Fact>
    Public Sub ShowsTheDirectoryAndMobileColumnOnlyWhenSet()
        ' DirectoryEnabled=1 adds Directory as the second source option. AddressBookView=Mobile
        ' ticks the mobile phone entry in the column menu.
        _site.WriteData("system.txt", "DirectoryEnabled=1")
        _site.WriteData("example.com/abook/settings.txt", "AddressBookView=Mobile")
        Dim browser As Browser = _site.SignIn("abook", "example.com")
        Dim page As String = browser.Page("AddressBook")
        Assert.Contains("<option value=""Directory"">Directory</option>", page)
        Assert.Contains("if (DdSource.selectedIndex == 1) iSource = 1;", page)
        Assert.Contains("<li class=""dropDown_icon_tick"">Phone (m)", page)

        ' Clearing both settings for the same browser removes those parts again on the next
        ' request.
        _site.WriteData("system.txt", "DirectoryEnabled=0")
        _site.WriteData("example.com/abook/settings.txt", "")
        page = browser.Page("AddressBook")
        Assert.DoesNotContain(">Directory</option>", page)
        Assert.DoesNotContain("DdSource.selectedIndex", page)
        Assert.Contains("<li class=""dropDown_icon_blank"">Phone (m)", page)
    End Sub

    <Fact>
    Public Sub ListsTheContactsSortsThemByNameAndPutsATickedOneIntoTo()
        _site.WriteData("system.txt", "DirectoryEnabled=0")
        ' Two contacts in file order, Zoe then Adam. Each has group, full name, nickname, email,
        ' business phone and mobile phone, tab-separated. Adam's group and nickname are empty.
        _site.WriteData("example.com/abook/contacts.txt", "Work" & vbTab & "Zoe Young" & vbTab & "Zo" & vbTab & "zoe@example.org" & vbTab & vbTab & vbLf &
            vbTab & "Adam Ames" & vbTab & vbTab & "adam@example.org" & vbTab & "+1 555 0400" & vbTab & "+1 555 0401")
        Dim chromium As Chromium = _site.Chromium
        chromium.SignIn("abook", "AddressBook.aspx?FieldTo=to&AddressesTo=bob@example.com")
        ' Returns the full name in the third cell of each data row, skipping the header row.
        Const Names As String = "return $('table.dataTable tr').slice(1).map(function () { return this.cells[2].textContent; }).get().join('|');"
        Assert.Equal("Zoe Young|Adam Ames", chromium.Run(Names))
        ' Clicking this sort header reorders the rows by name, Adam before Zoe.
        chromium.Run("$('div[onclick=""ToggleColSort(this, 3)""]').click();")
        Assert.Equal("Adam Ames|Zoe Young", chromium.Run(Names))
        ' After the sort, row 2 is Zoe. Ticking her and pressing To appends her address,
        ' comma-separated, after the one the query gave.
        chromium.Run("$('table.dataTable tr:eq(2) input').prop('checked', true); $('input[value=To]').click();")
        Assert.Equal("bob@example.com, zoe@example.org", chromium.Run("return $('#AddrTo').val();"))
        Assert.Empty(chromium.Errors())
    End Sub

    <Fact>
    Public Sub ListsTheDirectoryAndAddsOnlyTheTickedContactsTheSearchShows()
        ' Two other mailboxes of the post office have directory contact files. GET-CONTACT answers
        ' one object for each mailbox whose contact file holds values.
        _site.WriteData("system.txt", "DirectoryEnabled=1")
        _site.WriteData("example.com/abookdir/contact.txt", "FN=Dora Dir" & vbLf & "NICKNAME=DD" & vbLf & "EMAIL=dora@example.com" & vbLf & "TEL_WORK=+1 555 0500" & vbLf & "TEL_CELL=+1 555 0501")
        _site.WriteData("example.com/abookdir2/contact.txt", "FN=Eve Dir" & vbLf & "EMAIL=eve@example.com")
        Dim chromium As Chromium = _site.Chromium
        chromium.SignIn("abook", "AddressBook.aspx?FieldTo=to&FieldCc=cc")
        ' Selecting the second source, Directory, and calling its change handler loads the
        ' directory contacts.
        chromium.Run("var list = document.getElementById('dlFolder'); list.selectedIndex = 1; list.onchange();")
        ' Past the first cell come an empty cell and then the contact file's FN, NICKNAME, EMAIL,
        ' TEL_WORK and TEL_CELL values.
        Assert.Equal("|Dora Dir|DD|dora@example.com|+1 555 0500|+1 555 0501", chromium.Run(
            "return $.map($('table.dataTable tr:contains(Dora) td').slice(1), function (cell) { return cell.textContent; }).join('|');"))
        ' Searching EVE in capitals still leaves Eve's row, so the search ignores case and the
        ' first tick box is hers. Only the address of that ticked, shown contact reaches Cc.
        chromium.Run("$('#SearchText').val('EVE').trigger('input'); $('table.dataTable input').first().click(); $('input[value=CC]').click();")
        Assert.Equal("eve@example.com", chromium.Run("return $('#AddrCc').val();"))
        Assert.Empty(chromium.Errors())
    End Sub
End Class
