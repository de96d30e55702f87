' Drives the site that start.sh runs; Save tests change only Gil Guest's expiry.
Public Class ExpiryTests

    ' Signs in as account, opens the users list and clicks Set Expiry Date on userName's row.
    Private Shared Function OpenDialog(account As String, userName As String) As Browser
        ' Browser signs in with Basic credentials whose password equals the account name.
        Dim browser As New Browser(account)
        browser.Open("default.aspx")
        ' Singleline lets .*? cross lines to the first SetExpiryDate$n after the userName cell.
        ' Posting it with target UsersGrid raises RowCommand for row n; for example,
        ' SetExpiryDate$2 selects row index 2.
        browser.Post("UsersGrid", "__EVENTARGUMENT", Regex.Match(browser.Html, ">" & userName & "</td>.*?(SetExpiryDate\$\d+)", RegexOptions.Singleline).Groups(1).Value)
        Return browser
    End Function

    ' The first row that sql returns, read from the site's database.
    Private Shared Function Stored(sql As String) As Object()
        Using connection As New MySqlConnector.MySqlConnection("Server=localhost;Database=expiry;User ID=expiry;Password=expiry")
            connection.Open()
            Dim reader As MySqlConnector.MySqlDataReader = New MySqlConnector.MySqlCommand(sql, connection).ExecuteReader()
            ' Only the first row is read. GetValues fills the array in the SELECT's column order.
            reader.Read()
            Dim row(reader.FieldCount - 1) As Object
            reader.GetValues(row)
            Return row
        End Using
    End Function

    ''' <summary>
    ''' Save tests check only the guest row, which is the only row they change.
    ''' </summary>
    Private Const GuestExpiry As String = "SELECT ExpiryDate, ExpiryType FROM users WHERE UserName = 'guest'"

    <Fact>
    Public Sub ListShowsUsersAndOpensTheDialogForOne()
        Dim browser As Browser = OpenDialog("admin", "jsmith")
        Assert.EndsWith("/admin/users/setexpirydate.aspx", browser.Url.AbsolutePath)
        Assert.Contains("Set Expiry Date for Jo Smith", browser.Html)
    End Sub

    <Fact>
    Public Sub DialogShowsTheExpiryInTheAdminsCultureElseTheSites()
        Dim browser As Browser = OpenDialog("admin", "jsmith")
        ' admin sees the date as 31/01/2027, while admin.de sees the same stored day as
        ' 31.01.2027.
        Assert.Contains("value=""31/01/2027""", browser.Input("TBA_Expires_At_Date"))
        Assert.Contains("value=""17:30""", browser.Input("TBA_Expires_At_Time"))
        Assert.Contains("value=""31.01.2027""", OpenDialog("admin.de", "jsmith").Input("TBA_Expires_At_Date"))
    End Sub

    <Fact>
    Public Sub DialogOpensAtNeverWhenTheUserHasNoExpiry()
        Dim browser As Browser = OpenDialog("admin", "admin")
        ' The admin account has no stored expiry, so the dialog opens at Never with the action
        ' list disabled.
        Assert.Matches("value=""Expires_Never""[^>]*checked", browser.Html)
        Assert.Contains("disabled", browser.Input("ExpiryDateRadioList"))
    End Sub

    <Fact>
    Public Sub NonSecurityAdminIsRedirected()
        Dim browser As New Browser("guest")
        browser.Open("setexpirydate.aspx")
        ' guest has an account but no "PS User Accounts" role, so the redirect applies.
        Assert.Equal("/error/nonsecurityadmin.aspx", browser.Url.AbsolutePath)
        Assert.Contains("Only a security administrator", browser.Html)
    End Sub

    <Fact>
    Public Sub SignInWithoutAnAccountGets403()
        Dim browser As New Browser("visitor")
        browser.Open("setexpirydate.aspx")
        ' visitor has no users row, so the 403 comes before any dialog markup is written.
        Assert.Equal(403, browser.Status)
        Assert.DoesNotContain("TimeBasedRadioList", browser.Html)
    End Sub

    <Fact>
    Public Sub TimeChoiceEnablesDisablesAndResetsTheFields()
        Dim browser As Browser = OpenDialog("admin", "jsmith")
        ' Posting the radio item as __EVENTTARGET with its new value mimics its auto-postback.
        browser.Post("TimeBasedRadioList$1", "TimeBasedRadioList", "Expires_In")
        Assert.DoesNotContain("disabled", browser.Input("TBA_Expires_In_Days"))
        Assert.Matches("<input type=""text"" name=""TBA_Expires_At_Date"" disabled", browser.Html)
        browser.Post("TimeBasedRadioList$2", "TimeBasedRadioList", "Expires_At", "TBA_Expires_In_Days", "5")
        Assert.Contains("disabled", browser.Input("TBA_Expires_In_Days"))
        ' Switching back to Expires_At resets days to 0, even though 5 was posted.
        Assert.Contains("value=""0""", browser.Input("TBA_Expires_In_Days"))
        browser.Post("TimeBasedRadioList$0", "TimeBasedRadioList", "Expires_Never")
        Assert.Contains("disabled", browser.Input("ExpiryDateRadioList"))
    End Sub

    <Fact>
    Public Sub SaveStoresTheExpiryAuditsItAndGoesBackToTheList()
        Dim browser As Browser = OpenDialog("admin", "guest")
        Assert.Contains("href = &#39;default.aspx&#39;; return false", browser.Html)
        browser.Post("TimeBasedRadioList$1", "TimeBasedRadioList", "Expires_In")
        ' expected is taken just before the save, and the ±1 minute range below absorbs the delay.
        Dim expected As Date = Now.AddDays(1).AddHours(2).AddMinutes(30)
        browser.Post("SaveChangesButton", "TBA_Expires_In_Days", "1", "TBA_Expires_In_Hours", "2", "TBA_Expires_In_Minutes", "30", "ExpiryDateRadioList", "Disable")
        Assert.Contains("CloseAndRebind();", browser.Html)
        Dim row As Object() = Stored(GuestExpiry)
        Assert.InRange(CDate(row(0)), expected.AddMinutes(-1), expected.AddMinutes(1))
        Assert.Equal("Disable", CStr(row(1)))
        Assert.Contains("Gil Guest", Stored("SELECT Description FROM auditing ORDER BY AuditID DESC LIMIT 1")(0).ToString)
        browser.Open("default.aspx")
        ' The list renders the stored value as dd/MM/yyyy HH:mm:ss.
        Assert.Contains(CDate(row(0)).ToString("dd/MM/yyyy HH:mm:ss"), browser.Html)
    End Sub

    <Fact>
    Public Sub ExpiresAtStoresTheDayTypedInTheAdminsCultureAtHourAndMinute()
        Dim browser As Browser = OpenDialog("admin.de", "guest")
        browser.Post("TimeBasedRadioList$2", "TimeBasedRadioList", "Expires_At")
        browser.Post("SaveChangesButton", "TBA_Expires_At_Date", "01.02.2027", "TBA_Expires_At_Time", "09:15:42", "ExpiryDateRadioList", "Delete")
        Dim row As Object() = Stored(GuestExpiry)
        ' "01.02.2027" read as German is 1 February. The 42 seconds typed are dropped, leaving
        ' 09:15:00.
        Assert.Equal(New Date(2027, 2, 1, 9, 15, 0), CDate(row(0)))
        Assert.Equal("Delete", CStr(row(1)))
    End Sub

    <Fact>
    Public Sub NeverStoresNoDateAndNoTypeAlsoAfterExpiresIn()
        Dim browser As Browser = OpenDialog("admin", "guest")
        browser.Post("TimeBasedRadioList$1", "TimeBasedRadioList", "Expires_In")
        browser.Post("TimeBasedRadioList$0", "TimeBasedRadioList", "Expires_Never")
        ' No fields change; Browser omits disabled inputs, so Never posts no date or action.
        browser.Post("SaveChangesButton")
        Dim row As Object() = Stored(GuestExpiry)
        Assert.Equal(DBNull.Value, row(0))
        ' With Never, the type column holds an empty string while the date is null.
        Assert.Equal("", CStr(row(1)))
    End Sub

End Class
