' Shows the string Secure.GetLicense returns when the button is clicked.
Partial Public Class TechDemos_lic
    Inherits System.Web.UI.Page

    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Label1.Text = Secure.GetLicense()
    End Sub
End Class
