Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>A browser-like client of the running site: keeps cookies and posts forms back with their hidden fields.</summary>
Public Class Site
    Public Const Root As String = "http://127.0.0.1:8080/"
    Private ReadOnly client As HttpClient
    Public Property Html As String = ""
    Public Property Url As Uri

    Public Sub New()
        client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer(), .AllowAutoRedirect = True}) With {.BaseAddress = New Uri(Root)}
    End Sub

    Public Function [Get](path As String) As String
        Return Keep(client.GetAsync(path).Result)
    End Function

    ''' <summary>Posts the current page's form back, with its hidden fields, the given fields and the button (or event target) pressed.</summary>
    Public Function Post(fields As IDictionary(Of String, String), Optional button As String = Nothing, Optional eventTarget As String = Nothing) As String
        Dim form As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Html, "<input[^>]*type=""hidden""[^>]*>", RegexOptions.IgnoreCase)
            Dim name = Attr(m.Value, "name")
            If name IsNot Nothing Then form(name) = WebUtility.HtmlDecode(If(Attr(m.Value, "value"), ""))
        Next
        For Each f In fields
            form(Field(f.Key)) = f.Value
        Next
        If button IsNot Nothing Then form(Field(button)) = "x"
        If eventTarget IsNot Nothing Then form("__EVENTTARGET") = Field(eventTarget)
        Dim action = WebUtility.HtmlDecode(If(Attr(Regex.Match(Html, "<form[^>]*>", RegexOptions.IgnoreCase).Value, "action"), ""))
        Return Keep(client.PostAsync(New Uri(Url, action), New FormUrlEncodedContent(form)).Result)
    End Function

    ''' <summary>The full name of the field whose name ends with the given control ID.</summary>
    Public Function Field(id As String) As String
        Dim m = Regex.Match(Html, "name=""([^""]*\$" & Regex.Escape(id) & "|" & Regex.Escape(id) & ")""")
        Return If(m.Success, m.Groups(1).Value, id)
    End Function

    Private Function Keep(response As HttpResponseMessage) As String
        Url = response.RequestMessage.RequestUri
        Html = response.Content.ReadAsStringAsync().Result
        Return Html
    End Function

    Private Shared Function Attr(tag As String, name As String) As String
        Dim m = Regex.Match(tag, "\b" & name & "=""([^""]*)""", RegexOptions.IgnoreCase)
        Return If(m.Success, m.Groups(1).Value, Nothing)
    End Function
End Class
