' Page class whose only logic sets the request culture through LanvoLin.Culture early in the page
' lifecycle.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls


Partial Class AccessDenied
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

End Class
