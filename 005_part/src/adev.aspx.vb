' Admin page that sets the request culture through the shared helper and gives the page a fixed
' title.
Partial Public Class Admin_adev
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = "LanvoLin.NET"
    End Sub

End Class
