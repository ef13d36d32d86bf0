' Sets the current thread's UI and formatting cultures from the session's "Language" value, and
' leaves both unchanged when that value is missing or empty.
Imports System.Web
Imports System.Threading
Imports System.Globalization
Namespace LanvoLin
Public Class Culture

    Public Shared Sub InitializeCulture()
        Dim selectedCulture As String = CStr(HttpContext.Current.Session("Language"))

        If selectedCulture IsNot Nothing AndAlso selectedCulture <> "" Then
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(selectedCulture)
            ' Formatting needs a specific culture, so a neutral name such as "fr" is widened to a
            ' regional culture here, while the UI culture keeps the name as given.
            Thread.CurrentThread.CurrentCulture = CultureInfo.CreateSpecificCulture(selectedCulture)
        End If
    End Sub

End Class
End Namespace
