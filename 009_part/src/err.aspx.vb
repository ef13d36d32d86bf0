''' <summary>
''' Shows the session's "errMessage" text and logs it, tagged with the request's aspxerrorpath URL
''' when present, otherwise with this page's own path.
''' </summary>
Public Class err
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If (Session("errMessage") IsNot Nothing) Then
            txtError.Text = CStr(Session("errMessage"))

            If Page.Request("aspxerrorpath") IsNot Nothing Then
                RalleNia.Debug.AddUnexpectedErrorToLog(CStr(Session("errMessage")), String.Format("Url: '{0}'", Page.Request("aspxerrorpath")))
            Else
                RalleNia.Debug.AddUnexpectedErrorToLog(CStr(Session("errMessage")), "From error/err.aspx")
            End If
        Else
            ' With no stored message the user sees an empty error page, so only that fact is
            ' logged.
            RalleNia.Debug.AddUnexpectedErrorToLog("From error/err.aspx [Пользователь видит страницу err.aspx без текста ошибки]", "")
        End If
    End Sub

End Class
