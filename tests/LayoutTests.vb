''' <summary>
''' Covers the Grid Layout Actions box: page sizes, showing every row, a saved layout coming back on
''' a new visit, and the prompt item changing nothing. Each choice is a postback of the combo box,
''' sent through ChooseGridAction.
''' </summary>
Public Class LayoutTests
    Inherits PageTest

    <Fact>
    Public Sub ResetsThePageSize()
        Dim session As PageSession = PageSession.Open()
        session.ChooseGridAction("20")
        ' All 14 rows fit on one 20-row page.
        Assert.Equal(14, session.Rows().Count)
        session.ChooseGridAction("10")
        Assert.Equal(10, session.Rows().Count)
    End Sub

    <Fact>
    Public Sub ShowsAllRecords()
        Dim session As PageSession = PageSession.Open()
        session.ChooseGridAction("0")
        Assert.Equal(14, session.Rows().Count)
        ' One page means pageCount is 1, so no pager row is written.
        Assert.DoesNotContain("class=""rgPager""", session.Html)
    End Sub

    <Fact>
    Public Sub SavedLayoutComesBackOnTheNextVisit()
        Dim session As PageSession = PageSession.Open()
        session.ChooseGridAction("20")
        session.PostBack("RadGrid1", "Sort$Category")
        session.PostBack("RadGrid1", "Sort$Category")
        session.ChooseGridAction("Save")
        ' A new visit has no view state, so this order can only come from the saved layout.
        Dim reopened As List(Of String) = PageSession.Open().Categories()
        Assert.Equal(14, reopened.Count)
        Assert.Equal(session.Categories(), reopened)
        ' Two clicks on Category leave it sorted descending.
        Assert.Equal("Shared Lists", reopened(0))
    End Sub

    <Fact>
    Public Sub ThePromptItemChangesNothing()
        Dim session As PageSession = PageSession.Open()
        session.ChooseGridAction("20")
        session.ChooseGridAction("")
        Assert.Equal(14, session.Rows().Count)
        ' The data file still equals the seed copy, so nothing was saved.
        Assert.Equal(File.ReadAllText(SeedData), File.ReadAllText(SiteData))
    End Sub
End Class
