' Stand-in for Telerik UI for ASP.NET AJAX (Telerik.Web.UI.dll), which no package registry serves:
' the combo box, rendered as a select whose option values are the items' values. Item images and
' the drop-down's look are client behaviour and are not rebuilt.
Namespace Telerik.Web.UI

    Public Class RadComboBox
        Inherits WebControl
        Implements IPostBackDataHandler

        Public Event SelectedIndexChanged(sender As Object, e As RadComboBoxSelectedIndexChangedEventArgs)

        Public Property Skin As String
        Public Property AutoPostBack As Boolean
        Public Property OnClientSelectedIndexChanging As String = ""
        Public ReadOnly Property Items As New RadComboBoxItemCollection()

        ''' <summary>The chosen item, kept across postbacks; the first item until one is chosen.</summary>
        Private Property SelectedIndex As Integer
            Get
                Return CInt(If(ViewState("SelectedIndex"), 0))
            End Get
            Set(value As Integer)
                ViewState("SelectedIndex") = value
            End Set
        End Property

        Protected Overrides ReadOnly Property TagKey As HtmlTextWriterTag
            Get
                Return HtmlTextWriterTag.Select
            End Get
        End Property

        ''' <summary>
        ''' With AutoPostBack a change posts back, unless the client function named by
        ''' OnClientSelectedIndexChanging returns false for the select.
        ''' </summary>
        Protected Overrides Sub AddAttributesToRender(writer As HtmlTextWriter)
            MyBase.AddAttributesToRender(writer)
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            If AutoPostBack Then
                Dim postBack As String = Page.ClientScript.GetPostBackEventReference(Me, "")
                If OnClientSelectedIndexChanging <> "" Then postBack = "if (" & OnClientSelectedIndexChanging & "(this) !== false) " & postBack
                writer.AddAttribute(HtmlTextWriterAttribute.Onchange, postBack)
            End If
        End Sub

        Protected Overrides Sub RenderContents(writer As HtmlTextWriter)
            For index As Integer = 0 To Items.Count - 1
                writer.AddAttribute(HtmlTextWriterAttribute.Value, Items(index).Value)
                If index = SelectedIndex Then writer.AddAttribute(HtmlTextWriterAttribute.Selected, "selected")
                Items(index).ControlStyle.AddAttributesToRender(writer)
                writer.RenderBeginTag(HtmlTextWriterTag.Option)
                writer.WriteEncodedText(Items(index).Text)
                writer.RenderEndTag()
            Next
        End Sub

        Public Function LoadPostData(postDataKey As String, postCollection As NameValueCollection) As Boolean Implements IPostBackDataHandler.LoadPostData
            Dim index As Integer = Items.FindIndex(Function(item) item.Value = postCollection(postDataKey))
            If index < 0 OrElse index = SelectedIndex Then Return False
            SelectedIndex = index
            Return True
        End Function

        Public Sub RaisePostDataChangedEvent() Implements IPostBackDataHandler.RaisePostDataChangedEvent
            RaiseEvent SelectedIndexChanged(Me, New RadComboBoxSelectedIndexChangedEventArgs(Items(SelectedIndex).Value))
        End Sub
    End Class

    Public Class RadComboBoxItem
        Inherits WebControl

        Public Property Text As String = ""
        Public Property Value As String = ""
        Public Property ImageUrl As String
    End Class

    Public Class RadComboBoxItemCollection
        Inherits List(Of RadComboBoxItem)
    End Class

    Public Class RadComboBoxSelectedIndexChangedEventArgs
        Inherits EventArgs

        Public ReadOnly Property Value As String

        Public Sub New(value As String)
            Me.Value = value
        End Sub
    End Class
End Namespace
