' Shows a payment step whose form markup was left in the session by an earlier page: the markup is
' injected into the page header and the pay button gets its caption from the session.
Imports System.Web.UI

Partial Public Class GoToPayment
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Page.Title = Session("ShopName") & " - " & Resources.Resource.Client_GoToPayment_DrawUpOrder
        ' A missing or empty form value redirects to default.aspx, which ends the request before
        ' the injection below.
        If Session("SubmitPaymentForm") = "" Then
            Response.Redirect("default.aspx")
        End If
        Dim newCode As New LiteralControl(Session("SubmitPaymentForm"))
        Me.Page.Header.Controls.Add(newCode)

        btnPay.Text = Session("SubmitPaymentFormButtonName")

        ' Both session values are cleared after one use, so reloading the page finds an empty form
        ' and redirects.
        Session("SubmitPaymentForm") = ""
        Session("SubmitPaymentFormButtonName") = ""

    End Sub
End Class
