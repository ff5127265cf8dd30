' The tests change the served data file, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A user's visit to the page as it is served (SITE_URL): the last response, and postbacks that
''' send the form back as a browser does, with its hidden fields, text boxes and select.
''' </summary>
Public Class PageSession
    Private Shared ReadOnly Client As New HttpClient()
    Private Shared ReadOnly PageUrl As String = Environment.GetEnvironmentVariable("SITE_URL")

    Public Property Html As String

    Public Shared Function Open() As PageSession
        Return New PageSession With {.Html = Client.GetStringAsync(PageUrl).Result}
    End Function

    Public Sub PostBack(target As String, Optional argument As String = "", Optional field As String = Nothing, Optional value As String = Nothing)
        Dim form As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input [^>]*?name=""([^""]+)""[^>]*?value=""([^""]*)""")
            form(input.Groups(1).Value) = WebUtility.HtmlDecode(input.Groups(2).Value)
        Next
        Dim selected As Match = Regex.Match(Html, "<select [^>]*?name=""([^""]+)"".*?<option value=""([^""]*)"" selected", RegexOptions.Singleline)
        form(selected.Groups(1).Value) = selected.Groups(2).Value
        form("__EVENTTARGET") = target
        form("__EVENTARGUMENT") = argument
        If field IsNot Nothing Then form(field) = value
        Dim response As HttpResponseMessage = Client.PostAsync(PageUrl, New FormUrlEncodedContent(form)).Result
        Html = response.EnsureSuccessStatusCode().Content.ReadAsStringAsync().Result
    End Sub

    ''' <summary>Chooses an item of the Grid Layout Actions box by its value.</summary>
    Public Sub ChooseGridAction(value As String)
        PostBack("GridActionsComboBox", "", "GridActionsComboBox", value)
    End Sub

    ''' <summary>The grid's rows on the shown page: category, description, and whether it is enabled.</summary>
    Public Function Rows() As List(Of GridRow)
        Return Regex.Matches(Html, "<tr id=""RadGrid1_i\d+"">.*?</td><td[^>]*>([^<]*)</td><td[^>]*>([^<]*)</td>.*?src=""/images/(yes|no)\.png""", RegexOptions.Singleline).
            Select(Function(row) New GridRow With {.Category = WebUtility.HtmlDecode(row.Groups(1).Value), .Description = WebUtility.HtmlDecode(row.Groups(2).Value), .Enabled = row.Groups(3).Value = "yes"}).ToList()
    End Function

    Public Function Categories() As List(Of String)
        Return Rows().Select(Function(row) row.Category).ToList()
    End Function
End Class

Public Class GridRow
    Public Property Category As String
    Public Property Description As String
    Public Property Enabled As Boolean
End Class

''' <summary>Each test starts from the tracked data file, copied over the one the site serves.</summary>
Public MustInherit Class PageTest
    Protected Shared ReadOnly SiteData As String = Environment.GetEnvironmentVariable("SITE_DATA")
    Protected Shared ReadOnly SeedData As String = Environment.GetEnvironmentVariable("SEED_DATA")

    Protected Sub New()
        File.Copy(SeedData, SiteData, True)
    End Sub
End Class
