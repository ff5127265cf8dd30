' Builds the control tree of the Email Notifications page as a subclass of
' preferences_notifications, filling the fields and wiring the handlers that class uses.
' FrameworkInitialize first points the page at a shared string resource and then calls
' __BuildControlTree, which nests the head, the form, the AJAX managers, the main panel and the
' RadGrid. Each builder creates one control, sets its properties and returns it, and its caller
' adds it in markup order with AddParsedSubObject. The grid's four template columns are built
' again for every row. Category and Description2 bind as HTML-encoded text, NotificationID binds
' as a yes/no image, and the Actions menu's ItemClick goes to RadMenu1_ItemClick. The static
' fields are filled by the first instance and reused by every later one.
Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Telerik.Web.UI

Namespace ASP
    ''' <summary>
    ''' Inherits the code-behind class, so the builders below assign the control fields (RadGrid1,
    ''' MainPanel, NotificationAlert and others) that its event handlers read and change.
    ''' </summary>
    Public Class preferences_notifications_aspx
        Inherits Global.preferences_notifications

        ''' <summary>
        ''' Becomes True once the first instance has read the two shared values below; later
        ''' constructions skip that work.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Handle to the page's string resource. __Render__control5 writes byte slices of it
        ''' starting at offsets 0 and 349, and __BuildControlRadCodeBlock1 reads from offset 789.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' The wrapped paths of the .aspx and .aspx.vb files; FrameworkInitialize adds them to each
        ''' request as file dependencies.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' App-relative path of this page, against which '~/' URLs and relative references of
            ' its controls are resolved.
            Me.AppRelativeVirtualPath = "~/preferences/notifications.aspx"
            ' Runs only until one instance has set __initialized. Every instance after that reuses
            ' the static resource and dependency values.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                __fileDependencies = Me.GetWrappedFileDependencies(New String() {"~/preferences/notifications.aspx", "~/preferences/notifications.aspx.vb"})
                __initialized = True
            End If
        End Sub

        ''' <summary>
        ''' False stops methods such as Page_Load from being hooked up by name. The base class wires
        ''' its handlers with Handles clauses, and RadMenu1_ItemClick, which has none, is attached
        ''' by AddHandler in __BuildControl__control14.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlLink
            Dim ctrl As HtmlLink = New HtmlLink()
            ' The '~/' prefix is resolved against the application root when the link renders.
            ctrl.Href = "~/App_Themes/stylesheet-8000.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlLink
            Dim ctrl As HtmlLink = New HtmlLink()
            ctrl.Href = "~/App_Themes/Menu.Metro.css"
            CType(ctrl, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text/css")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlTitle
            ' Left empty on purpose. Page_Load assigns Title = "Email Notifications", and setting
            ' Page.Title needs a server-side head, so that text ends up in this title element.
            Dim ctrl As HtmlTitle = New HtmlTitle()
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllitHead() As Literal
            Dim ctrl As Literal = New Literal()
            ' Exposed as litHead with no text; anything assigned to it later renders inside the
            ' head, after the title.
            Me.litHead = ctrl
            ctrl.ID = "litHead"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As RadCodeBlock
            Dim ctrl As RadCodeBlock = New RadCodeBlock()
            ' This block has no child controls. Its output is produced by __Render__control5 on
            ' every render.
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control5))
            Return ctrl
        End Function

        Private Sub __Render__control5(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Writes 349 bytes from offset 0 of the string resource, then the sprite URL, then 440
            ' bytes from offset 349, so the two slices join without a gap at byte 349.
            Me.WriteUTF8ResourceString(__w, 0, 349, True)
            ' The URL is worked out on each request from RadGrid's embedded resources, which is
            ' why it sits between the two static slices instead of inside them.
            __w.Write(Telerik.Web.SkinRegistrar.GetWebResourceUrl(Me.Page, GetType(RadGrid), "Telerik.Web.UI.Skins.Metro.Common.radActionsSprite.png"))
            Me.WriteUTF8ResourceString(__w, 349, 440, True)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadCodeBlock1() As RadCodeBlock
            Dim ctrl As RadCodeBlock = New RadCodeBlock()
            Me.RadCodeBlock1 = ctrl
            ctrl.ID = "RadCodeBlock1"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            ' Static text taken from the resource at offset 789, which is 349 + 440, just after
            ' the slices used by __Render__control5. It runs for 1444 bytes.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(789, 1444, False))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlHead1() As HtmlHead
            ' The children are added below in the order they render in the head: two stylesheet
            ' links, the two script tags, the title, litHead, then the two RadCodeBlocks.
            Dim ctrl As HtmlHead = New HtmlHead("head")
            Me.Head1 = ctrl
            ctrl.ID = "Head1"
            Dim stylesheetLink As HtmlLink = Me.__BuildControl__control2()
            Dim menuLink As HtmlLink
            Dim title As HtmlTitle
            Dim headLiteral As Literal
            Dim styleBlock As RadCodeBlock
            Dim scriptBlock As RadCodeBlock
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(stylesheetLink)
            menuLink = Me.__BuildControl__control3()
            parser.AddParsedSubObject(menuLink)
            ' These script paths start with '/' and are emitted as written; unlike the '~/' links
            ' above, they get no application-root resolution.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/jquery-1.9.1.min.js""></script>" & vbCrLf & "<script type=""text/javascript"" src=""/App_JScript/cs_library-8136.min.js""></script>" & vbCrLf))
            title = Me.__BuildControl__control4()
            parser.AddParsedSubObject(title)
            headLiteral = Me.__BuildControllitHead()
            parser.AddParsedSubObject(headLiteral)
            styleBlock = Me.__BuildControl__control5()
            parser.AddParsedSubObject(styleBlock)
            scriptBlock = Me.__BuildControlRadCodeBlock1()
            parser.AddParsedSubObject(scriptBlock)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadScriptManager1() As RadScriptManager
            Dim ctrl As RadScriptManager = New RadScriptManager()
            Me.RadScriptManager1 = ctrl
            ctrl.ID = "RadScriptManager1"
            ' Partial-page requests may run for 3600 seconds, which is one hour, before the client
            ' stops waiting.
            ctrl.AsyncPostBackTimeout = 3600
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As AjaxUpdatedControl
            Dim ctrl As AjaxUpdatedControl = New AjaxUpdatedControl()
            ctrl.ControlID = "RadGrid1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As AjaxUpdatedControlsCollection)
            Dim updatedControl As AjaxUpdatedControl = Me.__BuildControl__control9()
            __ctrl.Add(updatedControl)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As AjaxSetting
            Dim ctrl As AjaxSetting = New AjaxSetting()
            ' A postback raised by RadGrid1 refreshes RadGrid1 alone through an AJAX request
            ' instead of reloading the whole page.
            ctrl.AjaxControlID = "RadGrid1"
            Me.__BuildControl__control8(ctrl.UpdatedControls)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As AjaxSettingsCollection)
            Dim setting As AjaxSetting = Me.__BuildControl__control7()
            __ctrl.Add(setting)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadAjaxManager1() As RadAjaxManager
            Dim ctrl As RadAjaxManager = New RadAjaxManager()
            Me.RadAjaxManager1 = ctrl
            ' The theme skin is applied before the ID and the other properties are set, so values
            ' assigned in this builder override any the skin sets.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RadAjaxManager1"
            ' Passed as a plain attribute rather than a property. RadScriptManager1 sets the same
            ' 3600 through its AsyncPostBackTimeout property.
            CType(ctrl, IAttributeAccessor).SetAttribute("AsyncPostBackTimeout", "3600")
            Me.__BuildControl__control6(ctrl.AjaxSettings)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlImage2() As System.Web.UI.WebControls.Image
            Dim ctrl As System.Web.UI.WebControls.Image = New System.Web.UI.WebControls.Image()
            Me.Image2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Image2"
            ctrl.ImageUrl = "~/images/black-email-templates-16.png"
            ctrl.ImageAlign = ImageAlign.Baseline
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlImage1() As System.Web.UI.WebControls.Image
            Dim ctrl As System.Web.UI.WebControls.Image = New System.Web.UI.WebControls.Image()
            Me.Image1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Image1"
            ctrl.ImageUrl = "~/images/red-info-16.png"
            ctrl.ImageAlign = ImageAlign.AbsBottom
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlNotificationAlert() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            ' Hidden when built. Page_Load sets Visible from the user's AdminConfigured value on
            ' every request, postbacks included.
            Me.NotificationAlert = ctrl
            ctrl.ID = "NotificationAlert"
            ctrl.Visible = False
            Dim infoImage As System.Web.UI.WebControls.Image
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            infoImage = Me.__BuildControlImage1()
            parser.AddParsedSubObject(infoImage)
            ' Static notice shown together with the info icon whenever the alert is visible.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        &nbsp;Your Passwordstate Security Administrator(s) have configured these notifications for you." & vbCrLf & "    <br /><br />" & vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As RadMenuItem
            Dim ctrl As RadMenuItem = New RadMenuItem()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.FocusedCssClass = "BaseColor"
            ' The single child item. It keeps the default postback, so clicking it reaches
            ' RadMenu1_ItemClick on the server.
            ctrl.Text = "Toggle status - Enabled or Disabled"
            ctrl.ImageUrl = "~/images/black-toggle-16.png"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: pointer;")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As RadMenuItemCollection)
            Dim item As RadMenuItem = Me.__BuildControl__control18()
            __ctrl.Add(item)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As RadMenuItem
            Dim ctrl As RadMenuItem = New RadMenuItem()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.GroupSettings.OffsetY = 2
            ctrl.GroupSettings.OffsetX = 1
            ' The top action icon only opens its submenu and never posts back; the toggle item
            ' below is the one that does.
            ctrl.PostBack = False
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "height:18px; margin-top: -2px; cursor: pointer;")
            ctrl.ImageUrl = "~/images/action3.png"
            ctrl.HoveredImageUrl = "~/images/action3_hover.png"
            ctrl.ExpandedImageUrl = "~/images/action3_expanded.png"
            ' Adds the toggle item as the only entry of this item's submenu.
            Me.__BuildControl__control17(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As RadMenuItemCollection)
            Dim item As RadMenuItem = Me.__BuildControl__control16()
            __ctrl.Add(item)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As RadMenu
            Dim ctrl As RadMenu = New RadMenu()
            ' A new menu is built for every grid row through the Actions template, which is why no
            ' page field holds it. The ID RadMenu1 repeats, but each row's naming container keeps
            ' the rendered ids distinct.
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RadMenu1"
            ctrl.Skin = "Metro"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "padding-left: 15px; z-index: 10;")
            ' This client function runs on each item click, before the postback of any item that
            ' posts back.
            ctrl.OnClientItemClicking = "onGridMenuClicked"
            ctrl.BorderColor = System.Drawing.Color.Transparent
            ctrl.BackColor = System.Drawing.Color.Transparent
            ctrl.ForeColor = System.Drawing.Color.Transparent
            ' A click opens the submenu, not hovering.
            ctrl.ClickToOpen = True
            ' Durations of 1 ms make the submenu open and close with practically no visible
            ' animation.
            ctrl.ExpandAnimation.Duration = 1
            ctrl.CollapseAnimation.Duration = 1
            CType(ctrl, IAttributeAccessor).SetAttribute("Value", "RootMenu")
            Me.__BuildControl__control15(ctrl.Items)
            ' The only link from the menu to server code. RadMenu1_ItemClick reads the row's
            ' Category and NotificationID data keys and flips that category between on and off.
            AddHandler ctrl.ItemClick, AddressOf Me.RadMenu1_ItemClick
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal __ctrl As Control)
            Dim menu As RadMenu
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            menu = Me.__BuildControl__control14()
            parser.AddParsedSubObject(menu)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As GridTemplateColumn
            Dim ctrl As GridTemplateColumn = New GridTemplateColumn()
            ' Every grid row calls __BuildControl__control13 with its own container as __ctrl, so
            ' each row gets its own menu between two whitespace literals.
            ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control13), Nothing)
            ctrl.UniqueName = "ActionsColumn"
            ctrl.HeaderText = "Actions"
            ' With filtering off, this column is skipped by the GridFilter loops in SaveGridLayout
            ' and ApplyGridLayout.
            ctrl.AllowFiltering = False
            ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            ctrl.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            ' The header and the cells are both fixed at 60 pixels, enough for the single action
            ' icon.
            ctrl.HeaderStyle.Width = New Unit(60.0R, UnitType.Pixel)
            ctrl.ItemStyle.Width = New Unit(60.0R, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As DataBoundLiteralControl
            ' Holds one static slot and one bound slot. SetDataBoundString(0, ...) fills the
            ' single bound slot whenever the row binds.
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(1, 1)
            ctrl.TemplateControl = Me
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control21
            Return ctrl
        End Function

        Public Sub __DataBind__control21(ByVal sender As Object, ByVal e As EventArgs)
            Dim Container As GridItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, GridItem)
            ' Eval reads Category from the row now being bound, and HtmlEncode escapes it. For
            ' example, a category such as A<B is shown as text rather than parsed as markup.
            target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("Category")), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control21()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control22(ByVal __ctrl As TableItemStyle)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As GridTemplateColumn
            Dim ctrl As GridTemplateColumn = New GridTemplateColumn()
            ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control20), Nothing)
            ' The UniqueName is the key for this column's filter: SaveGridLayout stores it in the
            ' User column GridFilterCategory, and ApplyGridLayout reads it back from there.
            ctrl.UniqueName = "Category"
            ctrl.DataField = "Category"
            ctrl.SortExpression = "Category"
            ctrl.HeaderText = "Category"
            ' Width of the filter text box above the column, separate from the column width.
            ctrl.FilterControlWidth = New Unit(200.0R, UnitType.Pixel)
            ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            ctrl.ItemStyle.HorizontalAlign = HorizontalAlign.Left
            Me.__BuildControl__control22(ctrl.ItemStyle)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As DataBoundLiteralControl
            Dim ctrl As DataBoundLiteralControl = New DataBoundLiteralControl(1, 1)
            ctrl.TemplateControl = Me
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBind__control25
            Return ctrl
        End Function

        Public Sub __DataBind__control25(ByVal sender As Object, ByVal e As EventArgs)
            Dim Container As GridItem
            Dim target As DataBoundLiteralControl = CType(sender, DataBoundLiteralControl)
            Container = CType(target.BindingContainer, GridItem)
            ' Same escaping as the Category column, applied to the Description2 field of the row
            ' being bound.
            target.SetDataBoundString(0, Convert.ToString(HttpUtility.HtmlEncode(Me.Eval("Description2")), CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(ByVal __ctrl As Control)
            Dim literal As DataBoundLiteralControl = Me.__BuildControl__control25()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(literal)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control26(ByVal __ctrl As TableItemStyle)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As GridTemplateColumn
            Dim ctrl As GridTemplateColumn = New GridTemplateColumn()
            ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control24), Nothing)
            ' This column is filterable, so its filter value is saved to and restored from the
            ' User column GridFilterDescription2.
            ctrl.DataField = "Description2"
            ctrl.UniqueName = "Description2"
            ctrl.SortExpression = "Description2"
            ctrl.HeaderText = "Description"
            ctrl.FilterControlWidth = New Unit(200.0R, UnitType.Pixel)
            ctrl.DataType = GetType(String)
            Me.__BuildControl__control26(ctrl.ItemStyle)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As System.Web.UI.WebControls.Image
            Dim ctrl As System.Web.UI.WebControls.Image = New System.Web.UI.WebControls.Image()
            ' Setting TemplateControl makes the image resolve its URL against this page even
            ' though it lives inside a grid row.
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ' The ID EnabledImage repeats in every row; each row's naming container keeps the
            ' rendered ids apart.
            ctrl.ID = "EnabledImage"
            ctrl.BorderWidth = New Unit(0.0R, UnitType.Pixel)
            CType(ctrl, IAttributeAccessor).SetAttribute("Style", "vertical-align: middle;")
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control29
            Return ctrl
        End Function

        Public Sub __DataBinding__control29(ByVal sender As Object, ByVal e As EventArgs)
            Dim Container As GridItem
            Dim target As System.Web.UI.WebControls.Image = CType(sender, System.Web.UI.WebControls.Image)
            Container = CType(target.BindingContainer, GridItem)
            ' NotificationID "0" means the category is on, because SetEnabled writes "0" to enable
            ' it, so that value shows yes.png. Any other value, for example "3" for a category
            ' that was turned off, shows no.png. IIf evaluates both branches, and both are plain
            ' constants here.
            target.ImageUrl = Convert.ToString(IIf(DataBinder.Eval(Container.DataItem, "NotificationID") = "0", "/images/yes.png", "/images/no.png"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control28(ByVal __ctrl As Control)
            Dim enabledImage As System.Web.UI.WebControls.Image = Me.__BuildControl__control29()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(enabledImage)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal __ctrl As TableItemStyle)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As GridTemplateColumn
            Dim ctrl As GridTemplateColumn = New GridTemplateColumn()
            ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control28), Nothing)
            ctrl.DataField = "NotificationID"
            ctrl.UniqueName = "NotificationID"
            ' Headed Enabled, but it shows the NotificationID state as an image, never the raw id.
            ctrl.HeaderText = "Enabled"
            ctrl.DataType = GetType(String)
            ' Dragging other columns never moves this one.
            ctrl.Reorderable = False
            ' Not filterable, so the saved layout has no GridFilter entry for it.
            ctrl.AllowFiltering = False
            ctrl.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            ctrl.ItemStyle.HorizontalAlign = HorizontalAlign.Center
            Me.__BuildControl__control30(ctrl.ItemStyle)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As GridColumnCollection)
            ' The columns display in this order: Actions, Category, Description, Enabled. All four
            ' are GridTemplateColumn. The For Each loops in SaveGridLayout and ApplyGridLayout
            ' cast every column to that type, so a column of any other type would make them throw.
            Dim actionsColumn As GridTemplateColumn = Me.__BuildControl__control12()
            __ctrl.Add(actionsColumn)
            Dim categoryColumn As GridTemplateColumn = Me.__BuildControl__control19()
            __ctrl.Add(categoryColumn)
            Dim descriptionColumn As GridTemplateColumn = Me.__BuildControl__control23()
            __ctrl.Add(descriptionColumn)
            Dim enabledColumn As GridTemplateColumn = Me.__BuildControl__control27()
            __ctrl.Add(enabledColumn)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As GridTableView)
            ' RadMenu1_ItemClick reads both names through GetDataKeyValue. It matches the row by
            ' Category and decides the direction of the toggle from NotificationID, so both must
            ' stay in this list.
            __ctrl.DataKeyNames = New String() {"NotificationID", "Category"}
            ' The same two keys are made available to client script for each row.
            __ctrl.ClientDataKeyNames = New String() {"NotificationID", "Category"}
            ' Uses the pager with page-number and page-size controls.
            __ctrl.PagerStyle.Mode = GridPagerMode.Advanced
            Me.__BuildControl__control11(__ctrl.Columns)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal __ctrl As GridGroupingSettings)
            ' RadGrid also applies this setting to column filtering, so a filter of 'email'
            ' matches 'Email'.
            __ctrl.CaseSensitive = False
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control33(ByVal __ctrl As GridSelecting)
            ' Clicking a row does not select it; row actions go through the per-row menu instead.
            __ctrl.AllowRowSelect = False
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control34(ByVal __ctrl As GridResizing)
            ' Users can resize columns, but the grid keeps its width and rows keep their height.
            ' The new size applies when the drag ends, not while it is in progress.
            __ctrl.AllowResizeToFit = True
            __ctrl.AllowColumnResize = True
            __ctrl.AllowRowResize = False
            __ctrl.ResizeGridOnColumnResize = False
            __ctrl.ClipCellContentOnResize = False
            __ctrl.EnableRealTimeResize = False
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control32(ByVal __ctrl As GridClientSettings)
            __ctrl.AllowColumnsReorder = True
            ' Dropping a dragged column posts back and the server reorders the columns; they are
            ' not just moved in the browser.
            __ctrl.ReorderColumnsOnClient = False
            __ctrl.ColumnsReorderMethod = GridClientSettings.GridColumnsReorderMethod.Reorder
            __ctrl.EnableRowHoverStyle = True
            Me.__BuildControl__control33(__ctrl.Selecting)
            Me.__BuildControl__control34(__ctrl.Resizing)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control36(ByVal __ctrl As AnimationSettings)
            __ctrl.Type = AnimationType.OutQuint
            ' The filter menu collapses over 200 ms with an OutQuint easing curve.
            __ctrl.Duration = 200
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control35(ByVal __ctrl As GridFilterMenu)
            __ctrl.Skin = "Metro"
            __ctrl.EnableTheming = True
            Me.__BuildControl__control36(__ctrl.CollapseAnimation)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadGrid1() As RadGrid
            Dim ctrl As RadGrid = New RadGrid()
            Me.RadGrid1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RadGrid1"
            ctrl.AllowPaging = True
            ctrl.AllowSorting = True
            ctrl.ShowStatusBar = True
            ' Filter boxes appear above every column that allows filtering, which here means
            ' Category and Description.
            ctrl.AllowFilteringByColumn = True
            ctrl.Skin = "Metro"
            ' Only the four columns declared in __BuildControl__control11 are shown; none is
            ' generated from the Notification table's fields.
            ctrl.AutoGenerateColumns = False
            CType(ctrl, IAttributeAccessor).SetAttribute("AllowColumnResize", "True")
            ' 10 rows per page is only the default. On the first request ApplyGridLayout replaces
            ' it with the user's saved GridPageSize, where 0 turns paging off.
            ctrl.PageSize = 10
            ' Filter and sort expressions are not built as LINQ expressions over the DataTable
            ' that RadGrid1_NeedDataSource supplies.
            ctrl.EnableLinqExpressions = False
            ' The master view gets its data keys and columns first, then the grouping, client and
            ' filter-menu settings are applied.
            Me.__BuildControl__control10(ctrl.MasterTableView)
            Me.__BuildControl__control31(ctrl.GroupingSettings)
            Me.__BuildControl__control32(ctrl.ClientSettings)
            Me.__BuildControl__control35(ctrl.FilterMenu)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlEnableAllNotificationsButton() As LinkButton
            Dim ctrl As LinkButton = New LinkButton()
            Me.EnableAllNotificationsButton = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "EnableAllNotificationsButton"
            ctrl.CssClass = "stLink"
            ' No validators run before this postback.
            ctrl.CausesValidation = False
            ' If the named confirm function returns false, the browser cancels the postback and
            ' EnableAllNotificationsButton_Click never runs. On true, SetAllEnabled(True) writes
            ' "0" to every category and saves the file.
            ctrl.OnClientClick = "return confirmEnableAllNotifications();"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("Enable All Notifications"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDisableAllNotificationsButton() As LinkButton
            Dim ctrl As LinkButton = New LinkButton()
            Me.DisableAllNotificationsButton = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DisableAllNotificationsButton"
            ctrl.CssClass = "stLink"
            ctrl.CausesValidation = False
            ' Confirmed the same way. SetAllEnabled(False) gives each category that is still "0"
            ' an id one above the current maximum, and leaves categories that are already off
            ' unchanged.
            ctrl.OnClientClick = "return confirmDisableAllNotifications();"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("Disable All Notifications"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As RadComboBoxItem
            Dim ctrl As RadComboBoxItem = New RadComboBoxItem()
            ctrl.ApplyStyleSheetSkin(Me)
            ' This item has no Value, so choosing it reaches the empty Case "" in
            ' GridActionsComboBox_SelectedIndexChanged and does nothing.
            ctrl.Text = "Grid Layout Actions..."
            ctrl.Font.Italic = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As RadComboBoxItem
            Dim ctrl As RadComboBoxItem = New RadComboBoxItem()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.Text = "Save Grid Layout"
            ' Selecting "Save" runs SaveGridLayout, which writes the page size, the sort and the
            ' filters of the filterable columns into the User row.
            ctrl.Value = "Save"
            ctrl.ImageUrl = "/images/black-save-16.png"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As RadComboBoxItem
            Dim ctrl As RadComboBoxItem = New RadComboBoxItem()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.Text = "Reset to 10 Records"
            ' Values "10" to "50" go through CInt to SetPageSize. Choosing "30", for example,
            ' turns paging on with 30 rows, returns to page 0 and rebinds the grid.
            ctrl.Value = "10"
            ctrl.ImageUrl = "/images/black-bars-10-16.png"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As RadComboBoxItem
            Dim ctrl As RadComboBoxItem = New RadComboBoxItem()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.Text = "Reset to 20 Records"
            ctrl.Value = "20"
            ctrl.ImageUrl = "/images/black-bars-20-16.png"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As RadComboBoxItem
            Dim ctrl As RadComboBoxItem = New RadComboBoxItem()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.Text = "Reset to 30 Records"
            ctrl.Value = "30"
            ctrl.ImageUrl = "/images/black-bars-30-16.png"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As RadComboBoxItem
            Dim ctrl As RadComboBoxItem = New RadComboBoxItem()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.Text = "Reset to 40 Records"
            ctrl.Value = "40"
            ctrl.ImageUrl = "/images/black-bars-40-16.png"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As RadComboBoxItem
            Dim ctrl As RadComboBoxItem = New RadComboBoxItem()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.Text = "Reset to 50 Records"
            ctrl.Value = "50"
            ctrl.ImageUrl = "/images/black-bars-50-16.png"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As RadComboBoxItem
            Dim ctrl As RadComboBoxItem = New RadComboBoxItem()
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.Text = "Reset to All Records"
            ' "0" makes SetPageSize turn paging off so all rows show. PageSize keeps its old
            ' value, and SaveGridLayout records 0 because AllowPaging is then False.
            ctrl.Value = "0"
            ctrl.ImageUrl = "/images/black-bars-all-16.png"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control37(ByVal __ctrl As RadComboBoxItemCollection)
            ' The items are added in the order listed; the prompt item comes first.
            Dim promptItem As RadComboBoxItem = Me.__BuildControl__control38()
            __ctrl.Add(promptItem)
            Dim saveItem As RadComboBoxItem = Me.__BuildControl__control39()
            __ctrl.Add(saveItem)
            Dim reset10Item As RadComboBoxItem = Me.__BuildControl__control40()
            __ctrl.Add(reset10Item)
            Dim reset20Item As RadComboBoxItem = Me.__BuildControl__control41()
            __ctrl.Add(reset20Item)
            Dim reset30Item As RadComboBoxItem = Me.__BuildControl__control42()
            __ctrl.Add(reset30Item)
            Dim reset40Item As RadComboBoxItem = Me.__BuildControl__control43()
            __ctrl.Add(reset40Item)
            Dim reset50Item As RadComboBoxItem = Me.__BuildControl__control44()
            __ctrl.Add(reset50Item)
            Dim resetAllItem As RadComboBoxItem = Me.__BuildControl__control45()
            __ctrl.Add(resetAllItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlGridActionsComboBox() As RadComboBox
            Dim ctrl As RadComboBox = New RadComboBox()
            Me.GridActionsComboBox = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "GridActionsComboBox"
            ctrl.Skin = "Metro"
            ctrl.Width = New Unit(160.0R, UnitType.Pixel)
            ' A change of selection posts back and raises GridActionsComboBox_SelectedIndexChanged
            ' on the server.
            ctrl.AutoPostBack = True
            ' This client handler runs while the selection is changing, before that postback.
            ctrl.OnClientSelectedIndexChanging = "GridActionsIndexChanging"
            Me.__BuildControl__control37(ctrl.Items)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlGridActions() As HtmlGenericControl
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.GridActions = ctrl
            ctrl.ID = "GridActions"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display:inline;")
            Dim comboBox As RadComboBox
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            comboBox = Me.__BuildControlGridActionsComboBox()
            parser.AddParsedSubObject(comboBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlMainPanel() As RadAjaxPanel
            ' Holds the title, the alert, the grid, the two link buttons and the grid-actions
            ' list, so their postbacks go through AJAX and refresh this panel in place.
            Dim ctrl As RadAjaxPanel = New RadAjaxPanel()
            Me.MainPanel = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "MainPanel"
            Dim titleImage As System.Web.UI.WebControls.Image
            Dim alert As HtmlGenericControl
            Dim grid As RadGrid
            Dim enableButton As LinkButton
            Dim disableButton As LinkButton
            Dim gridActionsDiv As HtmlGenericControl
            Dim parser As IParserAccessor
            ' Fills its container in both directions.
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.Height = New Unit(100.0R, UnitType.Percentage)
            ctrl.CssClass = "mainPanel"
            parser = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div id=""innerPageContainer"" class=""innerPageContainer"" style=""overflow: visible;"">" & vbCrLf & "            <div id=""paddingContainer"" class=""paddingContainer"">" & vbCrLf & "     <div class=""title"">"))
            titleImage = Me.__BuildControlImage2()
            parser.AddParsedSubObject(titleImage)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;Email Notifications</div> " & vbCrLf & "    <div class=""line"" style=""width: 180px;""></div> " & vbCrLf & "    Please select which Email Notifications you would like to receive either by disabling or enabling Categories below as appropriate.<br /><br />" & vbCrLf & "    "))
            ' The alert sits between the intro text and the grid, and appears only when Page_Load
            ' makes it visible.
            alert = Me.__BuildControlNotificationAlert()
            parser.AddParsedSubObject(alert)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "     "))
            grid = Me.__BuildControlRadGrid1()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div style=""margin-top: 8px;"">" & vbCrLf & "     "))
            ' Both link buttons and the grid-actions list share one div below the grid, separated
            ' by pipe characters.
            enableButton = Me.__BuildControlEnableAllNotificationsButton()
            parser.AddParsedSubObject(enableButton)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;|&nbsp;" & vbCrLf & "     "))
            disableButton = Me.__BuildControlDisableAllNotificationsButton()
            parser.AddParsedSubObject(disableButton)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;|&nbsp;" & vbCrLf & "    "))
            gridActionsDiv = Me.__BuildControlGridActions()
            parser.AddParsedSubObject(gridActionsDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    </div>" & vbCrLf & "            </div>" & vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim ctrl As HtmlForm = New HtmlForm()
            Me.form1 = ctrl
            ctrl.ID = "form1"
            Dim scriptManager As RadScriptManager
            Dim ajaxManager As RadAjaxManager
            Dim panel As RadAjaxPanel
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "     "))
            scriptManager = Me.__BuildControlRadScriptManager1()
            ' The script manager goes before the AJAX manager and the panel, because controls that
            ' need it must come after it in the tree.
            parser.AddParsedSubObject(scriptManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            ajaxManager = Me.__BuildControlRadAjaxManager1()
            parser.AddParsedSubObject(ajaxManager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""outerPageContainer"" class=""outerPageContainer"">" & vbCrLf & "        "))
            panel = Me.__BuildControlMainPanel()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    " & vbCrLf & "    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As preferences_notifications_aspx)
            ' View state for this page is always encrypted, whether or not any control asks for
            ' encryption.
            __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Always
            ' The culture is set before any control is built; the data-binding handlers later
            ' convert values with CultureInfo.CurrentCulture.
            Me.InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The page starts with the HTML5 doctype, followed by the head and a body that holds
            ' form1.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html>" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = Me.__BuildControlHead1()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = Me.__BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>"))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Must run before __BuildControlTree, because the RadCodeBlock literal and the render
            ' delegate both read slices of this resource.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' The shared dependency list filled in the constructor is added to each request here.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation after the tree is built, so the form, query string and
            ' cookie values are checked for potentially dangerous markup when they are first read.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' A fixed value the framework uses to tie view state to this page's control layout; it
            ' stays the same on every request.
            Return -1747652011
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' Hands the request to the base page pipeline unchanged.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
