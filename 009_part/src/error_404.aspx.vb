''' <summary>
''' Shows a fixed "page not found" heading and logs the missing path passed in aspxerrorpath.
''' </summary>
Public Class error_404
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        'AddError404ToLog
        If Not Page.IsPostBack AndAlso Page.Request("aspxerrorpath") IsNot Nothing Then
            ' Postbacks skip this, so one visit logs the missing path only once.
            RalleNia.Debug.AddError404ToLog(Page.Request("aspxerrorpath"))
        End If

        dvProductName.InnerHtml = ""
        dvHeadNotificationLabel.InnerHtml = "Ошибка 404. Страница не найдена."

        ' The product name is cleared just above, so the title reads " - Error".
        Page.Title = String.Format("{0} - Error", dvProductName.InnerHtml)
    End Sub

End Class
