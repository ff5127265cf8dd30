' Stand-in for Telerik UI for ASP.NET AJAX (Telerik.Web.UI.dll), which no package registry serves:
' the menu, rendered as nested lists whose items post back as plain links. Hover images and
' animations are client behaviour and are not rebuilt.
Namespace Telerik.Web.UI

    Public Class RadMenu
        Inherits WebControl
        Implements IPostBackEventHandler

        Public Event ItemClick(sender As Object, e As RadMenuEventArgs)

        Public Property Skin As String
        Public Property OnClientItemClicking As String = ""
        Public Property ClickToOpen As Boolean
        Public ReadOnly Property ExpandAnimation As New AnimationSettings()
        Public ReadOnly Property CollapseAnimation As New AnimationSettings()

        ''' <summary>The items are the menu's child controls, so an item's naming container is the menu's.</summary>
        Public ReadOnly Property Items As RadMenuItemCollection
            Get
                Return CType(Controls, RadMenuItemCollection)
            End Get
        End Property

        Protected Overrides Function CreateControlCollection() As ControlCollection
            Return New RadMenuItemCollection(Me)
        End Function

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            writer.AddAttribute(HtmlTextWriterAttribute.Class, "RadMenu RadMenu_" & Skin)
            MyBase.AddAttributesToRender(writer)
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            RenderItems(writer, Items, "")
        End Sub

        ''' <summary>
        ''' Writes one level of items. An item that posts back is a link whose argument is its
        ''' index path, such as "0:0"; the client function named by OnClientItemClicking can
        ''' cancel it by returning false. With ClickToOpen an item with child items can take the
        ''' focus, so that a click opens them through the page's style.
        ''' </summary>
        Private Sub RenderItems(writer As HtmlTextWriter, items As RadMenuItemCollection, path As String)
            writer.RenderBeginTag(HtmlTextWriterTag.Ul)
            For index As Integer = 0 To items.Count - 1
                Dim item As RadMenuItem = CType(items(index), RadMenuItem)
                item.Attributes.AddAttributes(writer)
                If ClickToOpen AndAlso item.Items.Count > 0 Then writer.AddAttribute(HtmlTextWriterAttribute.Tabindex, "0")
                writer.RenderBeginTag(HtmlTextWriterTag.Li)
                If item.PostBack Then
                    writer.AddAttribute(HtmlTextWriterAttribute.Href, Page.ClientScript.GetPostBackClientHyperlink(Me, path & index))
                    If OnClientItemClicking <> "" Then writer.AddAttribute(HtmlTextWriterAttribute.Onclick, "return " & OnClientItemClicking & "(this) !== false;")
                    writer.RenderBeginTag(HtmlTextWriterTag.A)
                End If
                If item.ImageUrl <> "" Then
                    writer.AddAttribute(HtmlTextWriterAttribute.Src, ResolveClientUrl(item.ImageUrl))
                    writer.AddAttribute(HtmlTextWriterAttribute.Alt, "")
                    writer.RenderBeginTag(HtmlTextWriterTag.Img)
                    writer.RenderEndTag()
                End If
                writer.WriteEncodedText(item.Text)
                If item.PostBack Then writer.RenderEndTag()
                If item.Items.Count > 0 Then RenderItems(writer, item.Items, path & index & ":")
                writer.RenderEndTag()
            Next
            writer.RenderEndTag()
        End Sub

        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            Dim item As RadMenuItem = Nothing
            Dim items As RadMenuItemCollection = Me.Items
            For Each index As String In eventArgument.Split(":"c)
                item = CType(items(CInt(index)), RadMenuItem)
                items = item.Items
            Next
            RaiseEvent ItemClick(Me, New RadMenuEventArgs(item))
        End Sub
    End Class

    Public Class RadMenuItem
        Inherits WebControl

        Public Property Text As String = ""
        Public Property ImageUrl As String = ""
        Public Property HoveredImageUrl As String
        Public Property ExpandedImageUrl As String
        Public Property FocusedCssClass As String
        Public Property PostBack As Boolean = True
        Public ReadOnly Property GroupSettings As New MenuItemGroupSettings()

        Public ReadOnly Property Items As RadMenuItemCollection
            Get
                Return CType(Controls, RadMenuItemCollection)
            End Get
        End Property

        Protected Overrides Function CreateControlCollection() As ControlCollection
            Return New RadMenuItemCollection(Me)
        End Function
    End Class

    Public Class RadMenuItemCollection
        Inherits ControlCollection

        Public Sub New(owner As Control)
            MyBase.New(owner)
        End Sub
    End Class

    ''' <summary>Where an item's child items open; the stand-in shows them in place.</summary>
    Public Class MenuItemGroupSettings
        Public Property OffsetX As Integer
        Public Property OffsetY As Integer
    End Class

    Public Class RadMenuEventArgs
        Inherits EventArgs

        Public ReadOnly Property Item As RadMenuItem

        Public Sub New(item As RadMenuItem)
            Me.Item = item
        End Sub
    End Class
End Namespace
