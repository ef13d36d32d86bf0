' Applies the session's language code as the thread's UI and formatting culture before controls
' load; an empty or missing code keeps the default.
Partial Public Class TechDemos_Default3
    Inherits System.Web.UI.Page
    Protected Overrides Sub InitializeCulture()
        Dim lang As String = Session("Language")
        If Not lang Is Nothing AndAlso lang <> "" Then
            Dim lang_info As New System.Globalization.CultureInfo(lang)
            System.Threading.Thread.CurrentThread.CurrentUICulture = lang_info
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(lang)
        End If
    End Sub
End Class
