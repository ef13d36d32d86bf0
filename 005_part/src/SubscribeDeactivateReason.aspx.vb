' Sets the page culture through the shared culture helper before controls load, then titles the
' page with the shop name from session and a localized subheader.
Partial Public Class Admin_SubscribeDeactivateReason
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_Subscription_DeactivateReason_SubHeader

    End Sub
End Class
