' Stand-in for Telerik UI for ASP.NET AJAX (Telerik.Web.UI.dll), which no package registry serves:
' the grid, rendered as a plain table bound to a DataTable, with server-side paging, sorting and
' filtering by column. Column reordering, resizing, hover styles and the filter menu are client
' behaviour and are not rebuilt.
<Assembly: WebResource("Telerik.Web.UI.Skins.Metro.Common.radActionsSprite.png", "image/png")>

Namespace Telerik.Web.UI

    ''' <summary>
    ''' A header row whose sortable headers post back, a filter row with a text box for each
    ''' column that allows filtering, posted when it is changed, one item per row of the current
    ''' page built from the columns' templates, and a pager. The grid binds through NeedDataSource
    ''' on every request, so its items and the controls in them are there when postback events
    ''' are raised.
    ''' </summary>
    Public Class RadGrid
        Inherits WebControl
        Implements INamingContainer, IPostBackEventHandler

        Public Event NeedDataSource(sender As Object, e As GridNeedDataSourceEventArgs)

        Public Property DataSource As Object
        Public Property AllowPaging As Boolean
        Public Property PageSize As Integer = 10
        Public Property CurrentPageIndex As Integer
        Public Property AllowSorting As Boolean
        Public Property AllowFilteringByColumn As Boolean
        Public Property ShowStatusBar As Boolean
        Public Property Skin As String
        Public Property AutoGenerateColumns As Boolean
        Public Property EnableLinqExpressions As Boolean
        Public ReadOnly Property MasterTableView As New GridTableView()
        Public ReadOnly Property GroupingSettings As New GridGroupingSettings()
        Public ReadOnly Property ClientSettings As New GridClientSettings()
        Public ReadOnly Property FilterMenu As New GridFilterMenu()

        Private pageCount As Integer

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            writer.AddAttribute(HtmlTextWriterAttribute.Class, "RadGrid RadGrid_" & Skin)
            MyBase.AddAttributesToRender(writer)
        End Sub

        Protected Overrides Function SaveViewState() As Object
            Return New Object() {MyBase.SaveViewState(), AllowPaging, PageSize, CurrentPageIndex,
                MasterTableView.SortExpressions.GetSortString(), MasterTableView.Columns.ConvertAll(Function(column) column.CurrentFilterValue).ToArray()}
        End Function

        Protected Overrides Sub LoadViewState(savedState As Object)
            Dim state As Object() = CType(savedState, Object())
            MyBase.LoadViewState(state(0))
            AllowPaging = CBool(state(1))
            PageSize = CInt(state(2))
            CurrentPageIndex = CInt(state(3))
            MasterTableView.SortExpressions.AddSortExpression(CStr(state(4)))
            Dim filterValues As String() = CType(state(5), String())
            For index As Integer = 0 To filterValues.Length - 1
                MasterTableView.Columns(index).CurrentFilterValue = filterValues(index)
            Next
        End Sub

        ''' <summary>Takes the posted filter boxes, back on the first page when one changed, and binds.</summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If Page.IsPostBack Then
                For Each column As GridTemplateColumn In MasterTableView.Columns
                    Dim posted As String = Page.Request.Form(FilterBoxName(column))
                    If posted IsNot Nothing AndAlso posted <> column.CurrentFilterValue Then
                        column.CurrentFilterValue = posted
                        CurrentPageIndex = 0
                    End If
                Next
            End If
            Rebind()
        End Sub

        ''' <summary>
        ''' Asks for the data again and builds the items of the current page: the DataTable's rows
        ''' through the filter and sort of the table view, compared with or without case as the
        ''' grouping settings say.
        ''' </summary>
        Public Sub Rebind()
            RaiseEvent NeedDataSource(Me, New GridNeedDataSourceEventArgs())
            Dim table As DataTable = CType(DataSource, DataTable)
            table.CaseSensitive = GroupingSettings.CaseSensitive
            Dim rows As New DataView(table, MasterTableView.FilterExpression, MasterTableView.SortExpressions.GetSortString(), DataViewRowState.CurrentRows)
            Dim size As Integer = If(AllowPaging, PageSize, Math.Max(rows.Count, 1))
            pageCount = Math.Max(1, CInt(Math.Ceiling(rows.Count / size)))
            CurrentPageIndex = Math.Min(CurrentPageIndex, pageCount - 1)
            Controls.Clear()
            For index As Integer = CurrentPageIndex * size To Math.Min(rows.Count, (CurrentPageIndex + 1) * size) - 1
                Dim item As New GridDataItem(rows(index), MasterTableView.DataKeyNames) With {.ID = "i" & Controls.Count}
                For Each column As GridTemplateColumn In MasterTableView.Columns
                    Dim cell As New TableCell()
                    cell.ApplyStyle(column.ItemStyle)
                    column.ItemTemplate.InstantiateIn(cell)
                    item.Cells.Add(cell)
                Next
                Controls.Add(item)
                item.DataBind()
            Next
        End Sub

        Private Function FilterBoxName(column As GridTemplateColumn) As String
            Return UniqueID & "$Filter$" & column.UniqueName
        End Function

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            Dim columns As GridColumnCollection = MasterTableView.Columns
            writer.AddAttribute(HtmlTextWriterAttribute.Class, "rgMasterTable")
            writer.RenderBeginTag(HtmlTextWriterTag.Table)
            writer.RenderBeginTag(HtmlTextWriterTag.Thead)
            writer.RenderBeginTag(HtmlTextWriterTag.Tr)
            For Each column As GridTemplateColumn In columns
                column.HeaderStyle.AddAttributesToRender(writer)
                writer.RenderBeginTag(HtmlTextWriterTag.Th)
                If AllowSorting AndAlso column.SortExpression <> "" Then
                    writer.AddAttribute(HtmlTextWriterAttribute.Href, Page.ClientScript.GetPostBackClientHyperlink(Me, "Sort$" & column.SortExpression))
                    writer.RenderBeginTag(HtmlTextWriterTag.A)
                    writer.WriteEncodedText(column.HeaderText)
                    writer.RenderEndTag()
                Else
                    writer.WriteEncodedText(column.HeaderText)
                End If
                writer.RenderEndTag()
            Next
            writer.RenderEndTag()
            If AllowFilteringByColumn Then
                writer.AddAttribute(HtmlTextWriterAttribute.Class, "rgFilterRow")
                writer.RenderBeginTag(HtmlTextWriterTag.Tr)
                For Each column As GridTemplateColumn In columns
                    writer.RenderBeginTag(HtmlTextWriterTag.Td)
                    If column.AllowFiltering Then
                        writer.AddAttribute(HtmlTextWriterAttribute.Name, FilterBoxName(column))
                        writer.AddAttribute(HtmlTextWriterAttribute.Value, column.CurrentFilterValue)
                        writer.AddAttribute(HtmlTextWriterAttribute.Onchange, "this.form.submit();")
                        writer.AddStyleAttribute(HtmlTextWriterStyle.Width, column.FilterControlWidth.ToString())
                        writer.RenderBeginTag(HtmlTextWriterTag.Input)
                        writer.RenderEndTag()
                    End If
                    writer.RenderEndTag()
                Next
                writer.RenderEndTag()
            End If
            writer.RenderEndTag()
            writer.RenderBeginTag(HtmlTextWriterTag.Tbody)
            If Controls.Count = 0 Then writer.Write("<tr class=""rgNoRecords""><td colspan=""{0}"">No records to display.</td></tr>", columns.Count)
            RenderChildren(writer)
            writer.RenderEndTag()
            If AllowPaging AndAlso pageCount > 1 Then
                writer.Write("<tfoot><tr class=""rgPager""><td colspan=""{0}"">", columns.Count)
                If CurrentPageIndex > 0 Then RenderPageLink(writer, CurrentPageIndex - 1, "&lt;")
                For index As Integer = 0 To pageCount - 1
                    If index = CurrentPageIndex Then
                        writer.Write("<span class=""rgCurrentPage"">{0}</span> ", index + 1)
                    Else
                        RenderPageLink(writer, index, CStr(index + 1))
                    End If
                Next
                If CurrentPageIndex < pageCount - 1 Then RenderPageLink(writer, CurrentPageIndex + 1, "&gt;")
                writer.Write("</td></tr></tfoot>")
            End If
            writer.RenderEndTag()
        End Sub

        Private Sub RenderPageLink(writer As HtmlTextWriter, index As Integer, text As String)
            writer.Write("<a href=""{0}"">{1}</a> ", Page.ClientScript.GetPostBackClientHyperlink(Me, "Page$" & index), text)
        End Sub

        ''' <summary>
        ''' "Sort$Field" sorts by the field, ascending, or descending when it is already sorted
        ''' ascending by it; "Page$N" shows page N, counted from 0.
        ''' </summary>
        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            Dim command As String() = eventArgument.Split("$"c)
            If command(0) = "Sort" Then
                Dim sortExpressions As GridSortExpressionCollection = MasterTableView.SortExpressions
                sortExpressions.AddSortExpression(If(sortExpressions.GetSortString() = command(1), command(1) & " DESC", command(1)))
            Else
                CurrentPageIndex = CInt(command(1))
            End If
            Rebind()
        End Sub
    End Class

    Public Class GridNeedDataSourceEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>A row of the grid, the naming and binding container of the controls in its cells.</summary>
    Public Class GridItem
        Inherits TableRow
        Implements INamingContainer

        Public ReadOnly Property DataItem As Object

        Friend Sub New(dataItem As Object)
            Me.DataItem = dataItem
        End Sub
    End Class

    Public Class GridDataItem
        Inherits GridItem

        Private ReadOnly keyValues As New Hashtable()

        Friend Sub New(dataItem As Object, keyNames As String())
            MyBase.New(dataItem)
            For Each keyName As String In keyNames
                keyValues(keyName) = DataBinder.Eval(dataItem, keyName)
            Next
        End Sub

        ''' <summary>The row's value of one of the table view's DataKeyNames.</summary>
        Public Function GetDataKeyValue(keyName As String) As Object
            Return keyValues(keyName)
        End Function
    End Class

    Public Class GridTableView
        Public Property DataKeyNames As String()
        Public Property ClientDataKeyNames As String()
        Public ReadOnly Property PagerStyle As New GridPagerStyle()
        Public ReadOnly Property Columns As New GridColumnCollection()
        Public ReadOnly Property SortExpressions As New GridSortExpressionCollection()

        ''' <summary>
        ''' The columns' filter values as a DataView row filter: each keeps the rows whose field
        ''' contains the value, its quotes and wildcard characters taken as they are.
        ''' </summary>
        Public ReadOnly Property FilterExpression As String
            Get
                Return String.Join(" AND ", From column In Columns Where column.CurrentFilterValue <> ""
                                            Select String.Format("([{0}] LIKE '%{1}%')", column.DataField, Regex.Replace(column.CurrentFilterValue, "[\[\]*%]", "[$0]").Replace("'", "''")))
            End Get
        End Property
    End Class

    ''' <summary>The grid sorts by one column at a time, so the collection holds one expression.</summary>
    Public Class GridSortExpressionCollection
        Private sortString As String = ""

        Public Function GetSortString() As String
            Return sortString
        End Function

        ''' <summary>Sorts by an expression such as "Category" or "Category DESC" in place of the last one.</summary>
        Public Sub AddSortExpression(expression As String)
            sortString = expression
        End Sub
    End Class

    Public Class GridColumnCollection
        Inherits List(Of GridTemplateColumn)
    End Class

    Public Class GridTemplateColumn
        Public Property ItemTemplate As ITemplate
        Public Property UniqueName As String
        Public Property DataField As String
        Public Property SortExpression As String = ""
        Public Property HeaderText As String = ""
        Public Property AllowFiltering As Boolean = True
        Public Property FilterControlWidth As Unit
        Public Property DataType As Type
        Public Property Reorderable As Boolean = True
        Public Property CurrentFilterValue As String = ""
        Public ReadOnly Property HeaderStyle As New TableItemStyle()
        Public ReadOnly Property ItemStyle As New TableItemStyle()
    End Class

    Public Class GridPagerStyle
        Public Property Mode As GridPagerMode
    End Class

    Public Enum GridPagerMode
        Advanced
    End Enum

    Public Class GridGroupingSettings
        Public Property CaseSensitive As Boolean = True
    End Class

    ''' <summary>Settings of the grid's client behaviour, which the stand-in does not rebuild.</summary>
    Public Class GridClientSettings
        Public Property AllowColumnsReorder As Boolean
        Public Property ReorderColumnsOnClient As Boolean
        Public Property ColumnsReorderMethod As GridColumnsReorderMethod
        Public Property EnableRowHoverStyle As Boolean
        Public ReadOnly Property Selecting As New GridSelecting()
        Public ReadOnly Property Resizing As New GridResizing()

        Public Enum GridColumnsReorderMethod
            Reorder
        End Enum
    End Class

    Public Class GridSelecting
        Public Property AllowRowSelect As Boolean
    End Class

    Public Class GridResizing
        Public Property AllowResizeToFit As Boolean
        Public Property AllowColumnResize As Boolean
        Public Property AllowRowResize As Boolean
        Public Property ResizeGridOnColumnResize As Boolean
        Public Property ClipCellContentOnResize As Boolean
        Public Property EnableRealTimeResize As Boolean
    End Class

    Public Class GridFilterMenu
        Public Property Skin As String
        Public Property EnableTheming As Boolean
        Public ReadOnly Property CollapseAnimation As New AnimationSettings()
    End Class
End Namespace
