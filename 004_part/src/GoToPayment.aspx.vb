' Shows a one-time payment page from markup stored in session by earlier code: the stored form
' goes into the page header, its button label is applied, and both values are then cleared.
Imports System.Web.UI

Partial Class GoToPayment
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Page.Title = Session("ShopName") & " - " & Resources.Resource.Client_GoToPayment_DrawUpOrder
        ' A missing session value also equals "" in Visual Basic, and Redirect ends the response
        ' by default, so nothing below runs.
        If Session("SubmitPaymentForm") = "" Then
            Response.Redirect("default.aspx")
        End If

        Me.Page.Header.Controls.Add(New LiteralControl(Session("SubmitPaymentForm")))
        Me.btnPay.Text = Session("SubmitPaymentFormButtonName")

        ' Clearing both values makes a reload of this page redirect instead of showing the form
        ' again.
        Session("SubmitPaymentForm") = ""
        Session("SubmitPaymentFormButtonName") = ""

    End Sub

End Class
