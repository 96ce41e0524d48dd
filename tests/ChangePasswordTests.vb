Imports System.Text.RegularExpressions

<Collection("Site")>
Public Class ChangePasswordTests
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    <Fact>
    Public Sub LoginSectionOnlyWhileTheOtherSectionsAreOff()
        _site.WriteData("system.txt", "AllowTwoFactorAuthentication=0" & vbLf & "ShowFacebookLogin=0" & vbLf & "FaceBookAppId=4242")
        _site.WriteData("example.com/settings.txt", "FacebookLogin=0")
        _site.WriteData("example.com/cathy/settings.txt", "mailboxTwoFactorModel=TOTP")
        Dim page As String = _site.SignIn("cathy", "example.com").Page("ChangePassword")
        Assert.Matches("<title>\s*Login\s*</title>", page)
        Assert.Matches("<form [^>]*id=""passform"">(.|\n)*<input type=""hidden"" name=""ME_VALIDATIONTOKEN"" value=""[0-9a-f]{32}"" />", page)
        Assert.Contains("<span id=""LoginFeedback"" class=""options_feedback""></span>", page)
        Assert.Contains("var lAccessTokenBindingStatus = 0;", page)
        Assert.Contains("ShowBindingStatus(0);", page)
        Assert.DoesNotContain("mailboxTwoFactorModel", page)
        Assert.DoesNotContain("<tr id=""trConnect""", page)
        Assert.DoesNotContain("4242", page)
        Assert.DoesNotContain("sdk.js", page)
    End Sub

    <Fact>
    Public Sub TwoFactorAndFacebookSectionsFromTheSettings()
        _site.WriteData("system.txt", "AllowTwoFactorAuthentication=1" & vbLf & "ShowFacebookLogin=1" & vbLf & "FaceBookAppId=12'34")
        _site.WriteData("example.com/settings.txt", "FacebookLogin=1")
        _site.WriteData("example.com/cathy/settings.txt", String.Join(vbLf, "mailboxTwoFactorModel=TOTP", "mailboxTwoFactorAddressType=Email",
            "mailboxTwoFactorAddress=cathy@example.net", "mailboxTwoFactorQRCode=otpauth://totp/cathy?secret=AB&x=1", "AccessTokenBindingStatus=1"))
        Dim page As String = _site.SignIn("cathy", "example.com").Page("ChangePassword")
        Assert.Contains("<input type=""text"" id=""mailboxTwoFactorModel"" name=""mailboxTwoFactorModel"" value=""TOTP"" />", page)
        Assert.Contains("name=""mailboxTwoFactorAddressType"" value=""Email""", page)
        Assert.Contains("name=""mailboxTwoFactorAddress"" value=""cathy@example.net""", page)
        Assert.Contains("name=""mailboxTwoFactorQRCode"" value=""otpauth://totp/cathy?secret=AB&amp;x=1""", page)
        Assert.Contains("<tr id=""trConnect""", page)
        Assert.Contains("appId: '12\u002734'", page)
        Assert.Contains("src=""https://connect.facebook.net/en_US/sdk.js""", page)
        Assert.Contains("var lAccessTokenBindingStatus = 1;", page)
        Assert.Contains("ShowBindingStatus(1);", page)
    End Sub
End Class
