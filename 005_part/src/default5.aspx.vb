' Sets the request culture through the shared helper and gives the page a fixed title.
Imports System.Web.UI

Partial Class Admin_about
    Inherits Page

    Protected Overrides Sub InitializeCulture()
        Call LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = "LanvoLin.NET"
    End Sub
End Class
