' Stand-in for Telerik UI for ASP.NET AJAX (Telerik.Web.UI.dll), which no package registry serves:
' the script and AJAX controls the page uses. They render plain HTML; partial-page updates are not
' rebuilt, so every postback is a full one.
Namespace Telerik.Web.UI

    ''' <summary>Renders its children, or the render method set on it, as they are.</summary>
    Public Class RadCodeBlock
        Inherits Control
    End Class

    ''' <summary>Loads Telerik's client scripts; the stand-in has none, so it renders nothing.</summary>
    Public Class RadScriptManager
        Inherits Control

        Public Property AsyncPostBackTimeout As Integer
    End Class

    ''' <summary>Holds which controls an AJAX request refreshes; it renders nothing.</summary>
    Public Class RadAjaxManager
        Inherits WebControl

        Public ReadOnly Property AjaxSettings As New AjaxSettingsCollection()

        Protected Overrides Sub Render(writer As HtmlTextWriter)
        End Sub
    End Class

    Public Class AjaxSettingsCollection
        Inherits List(Of AjaxSetting)
    End Class

    Public Class AjaxSetting
        Public Property AjaxControlID As String
        Public ReadOnly Property UpdatedControls As New AjaxUpdatedControlsCollection()
    End Class

    Public Class AjaxUpdatedControlsCollection
        Inherits List(Of AjaxUpdatedControl)
    End Class

    Public Class AjaxUpdatedControl
        Public Property ControlID As String
    End Class

    ''' <summary>Renders its children in a div.</summary>
    Public Class RadAjaxPanel
        Inherits Panel
    End Class

    ''' <summary>Animation of a menu or drop-down; the stand-ins render no animation.</summary>
    Public Class AnimationSettings
        Public Property Type As AnimationType
        Public Property Duration As Integer
    End Class

    Public Enum AnimationType
        OutQuint
    End Enum
End Namespace

Namespace Telerik.Web

    Public NotInheritable Class SkinRegistrar

        ''' <summary>The URL of a skin image embedded in the assembly of the given type.</summary>
        Public Shared Function GetWebResourceUrl(page As Page, type As Type, resourceName As String) As String
            Return page.ClientScript.GetWebResourceUrl(type, resourceName)
        End Function
    End Class
End Namespace
