''' <summary>
''' Runs the grid's paging, sorting and filtering against the served page over HTTP, each test from
''' a fresh visit and the seed data. It sends postbacks that the grid reads as commands or as
''' changed filter boxes, and checks the categories it shows.
''' </summary>
Public Class GridTests
    Inherits PageTest

    ''' <summary>
    ''' The filter box's form name, built as the grid's UniqueID, "$Filter$" and the column's
    ''' UniqueName.
    ''' </summary>
    Private Const CategoryFilter As String = "RadGrid1$Filter$Category"

    <Fact>
    Public Sub ShowsTheRowsAfterTheTenthOnTheSecondPage()
        Dim session As PageSession = PageSession.Open()
        ' Page indexes count from 0, so "Page$1" is the second page: rows 11 to 14 at ten rows a
        ' page.
        session.PostBack("RadGrid1", "Page$1")
        Assert.Equal({"Remote Sessions", "Backups", "Host Discovery", "Security Alerts"}, session.Categories())
    End Sub

    <Fact>
    Public Sub SortsByCategoryThenReversesTheOrder()
        Dim session As PageSession = PageSession.Open()
        ' Choosing "0" shows every row on one page, so the sort is checked across all rows.
        session.ChooseGridAction("0")
        Dim categories As List(Of String) = session.Categories()
        session.PostBack("RadGrid1", "Sort$Category")
        Assert.Equal(categories.OrderBy(Function(category) category, StringComparer.Ordinal), session.Categories())
        ' The sort string already equals "Category", so this second click sorts "Category DESC".
        session.PostBack("RadGrid1", "Sort$Category")
        Assert.Equal(categories.OrderByDescending(Function(category) category, StringComparer.Ordinal), session.Categories())
    End Sub

    <Fact>
    Public Sub FiltersByPartOfACategoryInAnyCase()
        Dim session As PageSession = PageSession.Open()
        ' An empty target raises no event, but OnLoad picks up the changed box and goes back to
        ' page 0.
        session.PostBack("", "", CategoryFilter, "PASSword")
        Assert.Equal({"Password Changes", "Password Expiry", "Password Resets"}, session.Categories())
        session.PostBack("", "", CategoryFilter, "")
        Assert.Equal(10, session.Rows().Count)
    End Sub

    <Fact>
    Public Sub ShowsNoRecordsWhenNothingMatchesTheFilter()
        Dim session As PageSession = PageSession.Open()
        session.PostBack("", "", CategoryFilter, "no such category")
        Assert.Empty(session.Rows())
        Assert.Contains("No records to display.", session.Html)
    End Sub

    <Fact>
    Public Sub TakesQuotesAndWildcardsInAFilterAsText()
        Dim session As PageSession = PageSession.Open()
        ' The filter brackets [ ] * % and doubles the quote, so the row filter stays valid and
        ' matches them as text.
        session.PostBack("", "", CategoryFilter, "'*%[")
        Assert.Contains("No records to display.", session.Html)
    End Sub
End Class
