' Code-behind where only Button2 acts: empty, non-numeric or negative price text shows the error
' label, and the back link always targets the site root.
Partial Public Class TechDemos_Default
    Inherits System.Web.UI.Page

    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    Protected Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Empty text fails IsNumeric, so OrElse skips CInt, which only rounds for the sign test.
        If txtPrice.Text = "" Or (Not IsNumeric(txtPrice.Text) OrElse CInt(txtPrice.Text) < 0) Then
            lblError.Visible = True
            lblError.Text = "* Введите имя" & "<br/>"
        End If
        aBackToCatalog.HRef = "~/Default.aspx"
    End Sub

    Protected Sub LinkButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkButton1.Click

    End Sub
End Class
