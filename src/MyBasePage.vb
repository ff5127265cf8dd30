''' <summary>
''' The base of the application's pages.
''' </summary>
Public Class MyBasePage
    Inherits System.Web.UI.Page

End Class
