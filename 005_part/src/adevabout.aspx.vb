' Admin page that only applies the shared culture setup before controls initialize.
Imports System.Web.UI

Partial Class Admin_adevabout
    Inherits Page
    Implements System.Web.SessionState.IRequiresSessionState


    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub
End Class
