Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>Reads where a job's result is kept: the shop database through the SQL Server stand-in, the SMTP log.</summary>
Public Module Db
    Public Const Shop As String = "Data Source=127.0.0.1,1433;Initial Catalog=Shop;User ID=sa;Password=sa;Encrypt=False"

    Public Function Scalar(sql As String, ParamArray args() As Object) As Object
        Using connection As New SqlConnection(Shop), command As New SqlCommand(sql, connection)
            For i = 0 To args.Length - 1
                command.Parameters.AddWithValue("@p" & i, args(i))
            Next
            connection.Open()
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>A name no test has used yet, for the rows a test makes.</summary>
    Public Function Unique() As String
        Return "t" & Guid.NewGuid().ToString("N").Substring(0, 10)
    End Function

    ''' <summary>Deletes an order with its lines and notifications.</summary>
    Public Sub DeleteOrder(orderID As Integer)
        Scalar("DELETE FROM [Order].[OrderedCart] WHERE OrderID = @p0; DELETE FROM [Order].[ShoppingCart] WHERE OrderID = @p0; DELETE FROM [Order].[Notification] WHERE OrderID = @p0; DELETE FROM [Order].[Order] WHERE OrderID = @p0", orderID)
    End Sub

    ''' <summary>Names the debug account (superadmin / superadmin123) in its setting: none ships, and the
    ''' code keeps the SQL console and debug mode for it.</summary>
    Public Sub NameDebugAccount()
        If CInt(Scalar("SELECT COUNT(*) FROM [Settings].[Settings] WHERE [Name] = 'DebugAccount'")) = 0 Then
            Scalar("INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES ('DebugAccount', 'superadmin:B94E7A7707C2622433574AA55DBEA0FBF93A5C1F')")
        End If
    End Sub

    ''' <summary>The repository's folder (the one holding start.sh).</summary>
    Public ReadOnly Property Folder As String
        Get
            Dim dir = New DirectoryInfo(AppContext.BaseDirectory)
            While Not File.Exists(Path.Combine(dir.FullName, "start.sh"))
                dir = dir.Parent
            End While
            Return dir.FullName
        End Get
    End Property

    Public Class Mail
        Public [To] As String
        Public Subject As String
        Public Body As String
    End Class

    ''' <summary>The mails the shop sent, from the start command's SMTP log (run/mail.log), headers and bodies decoded.</summary>
    Public Function Mails() As List(Of Mail)
        Dim log As String
        Using reader As New StreamReader(New FileStream(Path.Combine(Folder, "run", "mail.log"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            log = reader.ReadToEnd()
        End Using
        Dim result As New List(Of Mail)
        For Each m As Match In Regex.Matches(log, "-+ MESSAGE FOLLOWS -+\r?\n(.*?)-+ END MESSAGE -+", RegexOptions.Singleline)
            Dim lines = Regex.Matches(m.Groups(1).Value, "^b(['""])(.*)\1\r?$", RegexOptions.Multiline).Select(Function(l) l.Groups(2).Value).ToList()
            Dim blank = lines.IndexOf("")
            Dim headers = String.Join(vbLf, lines.Take(blank))
            Dim body = String.Join(If(headers.Contains("base64"), "", vbLf), lines.Skip(blank + 1))
            result.Add(New Mail With {
                .To = Regex.Match(headers, "^To: (.*)$", RegexOptions.Multiline).Groups(1).Value,
                .Subject = Decode(Regex.Match(headers, "^Subject: (.*)$", RegexOptions.Multiline).Groups(1).Value),
                .Body = If(headers.Contains("base64"), Encoding.UTF8.GetString(Convert.FromBase64String(body)), body)})
        Next
        Return result
    End Function

    ''' <summary>Decodes the =?utf-8?Q?...?= and =?utf-8?B?...?= words of a mail header.</summary>
    Private Function Decode(header As String) As String
        Return Regex.Replace(header, "=\?utf-8\?([QB])\?(.*?)\?=\s?", Function(w)
            If w.Groups(1).Value = "B" Then Return Encoding.UTF8.GetString(Convert.FromBase64String(w.Groups(2).Value))
            Dim bytes = Regex.Replace(w.Groups(2).Value.Replace("_", " "), "=([0-9A-F]{2})", Function(h) ChrW(Convert.ToInt32(h.Groups(1).Value, 16)))
            Return Encoding.UTF8.GetString(bytes.Select(Function(c) CByte(AscW(c))).ToArray())
        End Function, RegexOptions.IgnoreCase)
    End Function
End Module
