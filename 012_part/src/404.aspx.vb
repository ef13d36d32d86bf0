' Page that applies the shared LanvoLin culture setup early, before ASP.NET creates its controls.
Partial Public Class AccessDenied
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

End Class
