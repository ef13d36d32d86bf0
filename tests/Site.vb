Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>A browser-like client of the running site: keeps cookies and posts forms back with their hidden fields.</summary>
Public Class Site
    Public Const Root As String = "http://127.0.0.1:8080/"
    Private ReadOnly client As HttpClient
    Private ReadOnly jar As New CookieContainer()
    Public Property Html As String = ""
    Public Property Url As Uri

    Public Sub New()
        client = New HttpClient(New HttpClientHandler With {.CookieContainer = jar, .AllowAutoRedirect = True}) With {.BaseAddress = New Uri(Root)}
    End Sub

    Public Function [Get](path As String) As String
        Return Keep(client.GetAsync(path).Result)
    End Function

    ''' <summary>Posts the current page's form back, with its hidden fields, the given fields and the button (or event target) pressed.</summary>
    Public Function Post(fields As IDictionary(Of String, String), Optional button As String = Nothing, Optional eventTarget As String = Nothing) As String
        Return Keep(client.PostAsync(Action(), New FormUrlEncodedContent(Form(fields, button, eventTarget))).Result)
    End Function

    ''' <summary>Posts the page's form as a browser does: every field with its current value, changed by the given fields.</summary>
    Public Sub Submit(fields As Dictionary(Of String, String), button As String, Optional uncheck As String() = Nothing,
                      Optional target As String = Nothing, Optional argument As String = "")
        Dim form As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim type = Attr(m.Value, "type"), name = Attr(m.Value, "name")
            If name Is Nothing OrElse type = "hidden" OrElse type = "submit" OrElse type = "image" Then Continue For
            If type = "checkbox" AndAlso Not m.Value.Contains("checked") Then Continue For
            form(name) = If(type = "checkbox", "on", WebUtility.HtmlDecode(If(Attr(m.Value, "value"), "")))
        Next
        For Each m As Match In Regex.Matches(Html, "<textarea\b[^>]*name=""([^""]*)""[^>]*>\r?\n?(.*?)</textarea>", RegexOptions.Singleline)
            form(m.Groups(1).Value) = WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        For Each m As Match In Regex.Matches(Html, "<select\b[^>]*name=""([^""]*)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim options = Regex.Matches(m.Groups(2).Value, "<option[^>]*>").Cast(Of Match)().ToList()
            Dim chosen = If(options.FirstOrDefault(Function(o) o.Value.Contains("selected")), options.FirstOrDefault())
            If chosen IsNot Nothing Then form(m.Groups(1).Value) = WebUtility.HtmlDecode(Attr(chosen.Value, "value"))
        Next
        For Each name In If(uncheck, {})
            form.Remove(Field(name))
        Next
        For Each f In fields
            form(Field(f.Key)) = f.Value
        Next
        If target IsNot Nothing Then form("__EVENTARGUMENT") = argument
        Post(form, button, target)
    End Sub

    ''' <summary>Posts the current page's form as a browser posts an upload (multipart/form-data), the file in the given upload field.</summary>
    Public Function PostFile(fields As IDictionary(Of String, String), fileField As String, fileName As String, data As Byte(), button As String) As String
        Dim content As New MultipartFormDataContent()
        For Each f In Form(fields, button, Nothing)
            content.Add(New StringContent(f.Value), f.Key)
        Next
        content.Add(New ByteArrayContent(data), Field(fileField), fileName)
        Return Keep(client.PostAsync(Action(), content).Result)
    End Function

    ''' <summary>Signs in on admin.aspx: admin123 for the admin, superadmin123 for the debug account.</summary>
    Public Function SignIn(Optional password As String = "admin123") As Site
        Db.NameDebugAccount()
        [Get]("Design1/admin.aspx")
        Post(New Dictionary(Of String, String) From {{"txtPassword", password}}, "btnLogIn")
        Return Me
    End Function

    ''' <summary>The full name of the field whose name ends with the given control ID.</summary>
    Public Function Field(id As String) As String
        Dim m = Regex.Match(Html, "name=""([^""]*\$" & Regex.Escape(id) & "|" & Regex.Escape(id) & ")""")
        Return If(m.Success, m.Groups(1).Value, id)
    End Function

    ''' <summary>The named cookie that the site set, as a Cookie header part.</summary>
    Public Function Cookie(name As String) As String
        Return jar.GetCookies(New Uri(Root))(name).ToString()
    End Function

    ''' <summary>The text, without tags, of the element whose ID ends with the given control ID.</summary>
    Public Function Label(id As String) As String
        Dim m = Regex.Match(Html, "<(\w+)[^>]*\bid=""(?:[^""]*_)?" & id & """[^>]*>(.*?)</\1>", RegexOptions.Singleline)
        Return If(m.Success, WebUtility.HtmlDecode(Regex.Replace(m.Groups(2).Value, "<[^>]+>", "")).Trim(), "")
    End Function

    ''' <summary>The value of the text box whose ID ends with the given control ID.</summary>
    Public Function Input(id As String) As String
        Return WebUtility.HtmlDecode(If(Attr(Regex.Match(Html, "<input\b[^>]*\bid=""(?:[^""]*_)?" & id & """[^>]*>").Value, "value"), ""))
    End Function

    ''' <summary>The postback target of the first link whose control ID ends with the given one (a pattern), with the given argument when one is given.</summary>
    Public Function Target(id As String, Optional argument As String = Nothing) As String
        Dim pattern = "__doPostBack\('([^']*\$" & id & ")','" & If(argument Is Nothing, "", Regex.Escape(argument) & "'\)")
        Return Regex.Match(WebUtility.HtmlDecode(Html), pattern).Groups(1).Value
    End Function

    Private Function Form(fields As IDictionary(Of String, String), button As String, eventTarget As String) As Dictionary(Of String, String)
        Dim values As New Dictionary(Of String, String)
        For Each m As Match In Regex.Matches(Html, "<input[^>]*type=""hidden""[^>]*>", RegexOptions.IgnoreCase)
            Dim name = Attr(m.Value, "name")
            If name IsNot Nothing Then values(name) = WebUtility.HtmlDecode(If(Attr(m.Value, "value"), ""))
        Next
        For Each f In fields
            values(Field(f.Key)) = f.Value
        Next
        If button IsNot Nothing Then values(Field(button)) = "x"
        If eventTarget IsNot Nothing Then values("__EVENTTARGET") = Field(eventTarget)
        Return values
    End Function

    Private Function Action() As Uri
        Return New Uri(Url, WebUtility.HtmlDecode(If(Attr(Regex.Match(Html, "<form[^>]*>", RegexOptions.IgnoreCase).Value, "action"), "")))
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
