' Admin order status page whose code-behind applies the shared culture setup before controls load.
Partial Class Admin_ViewOrderStatus
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

End Class
