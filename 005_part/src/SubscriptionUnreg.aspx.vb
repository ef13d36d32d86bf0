' Admin subscription-unregistration page that applies the shared culture setup before controls
' load, titles the page from the session shop name plus a resource string, and formats activation
' dates for binding.
Imports System.Data.OleDb

Partial Class Admin_SubscriptionUnreg
    Inherits System.Web.UI.Page

    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_Subscription_Unreg_SubHeader
    End Sub

    Friend Function ConvertDateFromObj(ByVal value As Object) As String
        Dim dt As String = ""
        If (Not value Is Nothing) And (Not value Is DBNull.Value) Then
            ' Reads ActivateDate from the current bound item via Eval, so this only works during
            ' data binding.
            dt = Convert.ToDateTime(Eval("ActivateDate")).ToString("yyyy-MM-dd HH:mm:ss")
        Else
            dt = ""
        End If
        Return dt
    End Function

End Class
