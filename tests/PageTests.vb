''' <summary>
''' Tests the page rendered by a fresh PageSession: its title, header, grid filter style, confirm
''' scripts and action controls; the grid rows with category, description and enabled flag; and an
''' alert that appears only once the administrator flag is set. The alert test rewrites SiteData
''' from SeedData with AdminConfigured set to true, so it relies on that exact element text in the
''' seed, and the page must read SiteData again when the next session opens.
''' </summary>
Public Class PageTests
    Inherits PageTest

    <Fact>
    Public Sub OpensWithItsHeadAndForm()
        Dim page As String = PageSession.Open().Html
        Assert.Matches("<title>\s*Email Notifications\s*</title>", page)
        Assert.Contains("&nbsp;Email Notifications</div>", page)
        ' The WebResource.axd query value changes between builds, so the pattern accepts any run
        ' of characters up to the closing quote.
        Assert.Matches(".RadGrid_Metro .rgFilterRow input {\s+background: url\('/WebResource.axd\?d=[^']+'\)", page)
        Assert.Contains("function confirmEnableAllNotifications()", page)
        Assert.Contains("function confirmDisableAllNotifications()", page)
        ' The onclick returns the confirm result before the postback runs, and &#39; is the
        ' HTML-encoded apostrophe around the event target.
        Assert.Contains("onclick=""return confirmEnableAllNotifications();"" href=""javascript:__doPostBack(&#39;EnableAllNotificationsButton&#39;", page)
        Assert.Contains(">Disable All Notifications</a>", page)
        Assert.Matches("<div id=""GridActions"" style=""display:inline;"">\s*<select id=""GridActionsComboBox""", page)
    End Sub

    <Fact>
    Public Sub ListsTheCategoriesWithTheirDescriptionsAndStatus()
        Dim rows As List(Of GridRow) = PageSession.Open().Rows()
        ' A freshly opened page shows 10 rows, and in the starting data row 3 is the one that is
        ' disabled.
        Assert.Equal(10, rows.Count)
        Assert.Equal("Account Lockouts", rows(0).Category)
        Assert.Equal("When your account is locked out after failed sign-in attempts", rows(0).Description)
        Assert.True(rows(0).Enabled)
        Assert.Equal("Password Resets", rows(3).Category)
        Assert.False(rows(3).Enabled)
    End Sub

    <Fact>
    Public Sub ShowsTheAdministratorsAlertOnlyWhenTheyConfiguredTheNotifications()
        ' Only the text after the first <body> is searched, so mentions of the alert in the head
        ' don't count; index 1 assumes the page has a body tag.
        Assert.DoesNotContain("NotificationAlert", PageSession.Open().Html.Split("<body>")(1))
        ' SiteData is rebuilt from the seed with the flag set to true, so the next Open renders
        ' with an administrator-configured state.
        File.WriteAllText(SiteData, File.ReadAllText(SeedData).Replace("<AdminConfigured>false", "<AdminConfigured>true"))
        Assert.Contains("<div id=""NotificationAlert"">", PageSession.Open().Html)
    End Sub
End Class
