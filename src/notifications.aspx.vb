''' <summary>
''' The page class in namespace ASP derives from this one, so RadMenu1_ItemClick must be reachable
''' from it.
''' </summary>
Public Class preferences_notifications
    Inherits MyBasePage

End Class
