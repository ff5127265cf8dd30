''' <summary>
''' Changes notification state through postbacks on a PageSession and reads the grid back, either
''' from the same session or from a freshly opened one, to see what was kept. ToggleRow builds the
''' postback target for one row's menu. Paging, enable-all and disable-all are each followed by a
''' grid action or a read that shows their effect.
''' </summary>
Public Class ToggleTests
    Inherits PageTest

    Private Shared Sub ToggleRow(session As PageSession, index As Integer)
        ' For index 3 the target is "RadGrid1$i3$RadMenu1" with argument "0:0", which flips that
        ' row's enabled flag.
        session.PostBack("RadGrid1$i" & index & "$RadMenu1", "0:0")
    End Sub

    <Fact>
    Public Sub TogglesOneRowAndKeepsIt()
        Dim session As PageSession = PageSession.Open()
        Dim before As List(Of GridRow) = session.Rows()
        ToggleRow(session, 1)
        ' A new session is opened, so the change must already be stored and not just held in this
        ' session.
        Dim after As List(Of GridRow) = PageSession.Open().Rows()
        Assert.False(after(1).Enabled)
        ' Compares the flags of every row except index 1, showing that the toggle changed no other
        ' row.
        Assert.Equal(before.Select(Function(row) row.Enabled).Where(Function(enabled, index) index <> 1), after.Select(Function(row) row.Enabled).Where(Function(enabled, index) index <> 1))
        ToggleRow(session, 1)
        Assert.True(session.Rows()(1).Enabled)
        ' Row 3 starts disabled in the listing data, so one toggle turns it on.
        ToggleRow(session, 3)
        Assert.True(session.Rows()(3).Enabled)
    End Sub

    <Fact>
    Public Sub TogglesTheClickedRowOnTheSecondPage()
        Dim session As PageSession = PageSession.Open()
        session.PostBack("RadGrid1", "Page$1")
        ToggleRow(session, 2)
        ' The category confirms that index 2 refers to a row on the page reached with Page$1, not
        ' the first page.
        Assert.Equal("Host Discovery", session.Rows()(2).Category)
        Assert.False(session.Rows()(2).Enabled)
        ' A fresh session opens on the first page, whose row 2 was not toggled.
        Assert.True(PageSession.Open().Rows()(2).Enabled)
    End Sub

    <Fact>
    Public Sub EnablesAll()
        Dim session As PageSession = PageSession.Open()
        session.PostBack("EnableAllNotificationsButton")
        ' After grid action "0" the grid lists 14 rows, more than the 10 on a fresh page, so the
        ' All check covers every row.
        session.ChooseGridAction("0")
        Assert.Equal(14, session.Rows().Count)
        Assert.True(session.Rows().All(Function(row) row.Enabled))
    End Sub

    <Fact>
    Public Sub DisablesAll()
        Dim session As PageSession = PageSession.Open()
        session.PostBack("DisableAllNotificationsButton")
        session.ChooseGridAction("0")
        Assert.Equal(14, session.Rows().Count)
        Assert.True(session.Rows().All(Function(row) Not row.Enabled))
    End Sub
End Class
