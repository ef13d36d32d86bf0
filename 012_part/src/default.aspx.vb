' Applies the shared culture setup, then shows the session's errMessage text in txtError on every
' load, postbacks included; Button1 clears that message and redirects to Default.aspx.
Partial Public Class ErrorPage
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtError.Text = CType(Session("errMessage"), String)
    End Sub

    Protected Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Session("errMessage") = ""
        Me.Page.Response.Redirect("Default.aspx")
    End Sub

End Class
