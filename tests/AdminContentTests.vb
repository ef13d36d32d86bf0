Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' The administration's content through the running site: news and news categories (job 29), info pages and
''' their categories (30), subscribers and deactivation reasons (31), messages to customers and subscribers (32).
''' The admin's password is admin123. What a test adds it deletes again; the trial limits (5 news, 9 info pages)
''' are reached with rows the test inserts and removes.
''' </summary>
<Collection("Storefront settings")>
Public Class AdminContentTests

    ''' <summary>A 240 x 120 PNG, which the news editor shrinks to the 100 x 100 of the appSettings: 100 x 50.</summary>
    Private Const Picture As String = "iVBORw0KGgoAAAANSUhEUgAAAPAAAAB4CAIAAABD1OhwAAAA+klEQVR42u3SAQkAAAzDsGmafwGXdRvnBKKgNNPCG5EAQ4OhwdBgaAwNhgZDg6HB0BgaDA2GBkODoTE0GBoMDYYGQ2NoMDQYGgwNhsbQYGgwNBgaDI2hwdBgaDA0GBpDg6HB0GBoDA2GBkODocHQGBoMDYYGQ4OhMTQYGgwNhgZDY2gwNBgaDA2GxtBgaDA0GBoMjaHB0GBoMDQYGkODocHQYGgwNIYGQ4OhwdAYGgwNhgZDg6ExNBgaDA2GBkNjaDA0GBoMDYbG0GBoMDQYGgyNocHQYGgwNBgaQ4OhwdBgaDA0hgZDg6HB0BhaBQwNhgZDg6ExNBgablmSld2ufP4i9AAAAABJRU5ErkJggg=="

    ' News and news categories (job 29)

    <Fact>
    Public Sub NewsWithAPictureIsAddedShownOnTheStorefrontAndDeleted()
        ' The title is the only key the test has for its row: it finds the NewsID by it, and the
        ' Finally block deletes by it, so a run that fails halfway still leaves no news behind.
        Const title = "Admin content test news"
        Dim site = New Site().SignIn()
        site.Get("admin/m_News.aspx")
        ' The editor's size label has to name the 100 x 100 limit, because the pixel check further
        ' down depends on that limit.
        Assert.Contains("100 x 100", site.Label("lblImageSize"))
        ' pictureName stays Nothing until the row is saved, so the Finally block deletes a picture
        ' file only when one was stored.
        Dim pictureName As String = Nothing
        Try
            ' The form goes up as a multipart post with the picture as FileUpload1. It files the
            ' news under category 2 and ticks "show on main page", so the category filter below
            ' can hide it under category 1.
            site.PostFile(New Dictionary(Of String, String) From {{"ddlCategory", "2"}, {"txtTitle", title}, {"txtAnnotation", "Annotation of the test news"},
                          {"FCKeditor1", "<p>Text of the test news</p>"}, {"chkShowOnMainPage", "on"}}, "FileUpload1", "picture.png", Convert.FromBase64String(Picture), "btnSave")
            ' A good save redirects to the news list, and the list has to show the new title.
            Assert.EndsWith("/admin/NewsAdmin2.aspx", site.Url.AbsolutePath)
            Assert.Contains(title, site.Html)
            Dim newsID = CInt(Db.Scalar("SELECT NewsID FROM [Settings].[News] WHERE Title = @p0", title))
            ' The stored Picture value is a bare file name. The storefront builds its URL from it
            ' under news_pictures, and the delete check builds its disk path from it.
            pictureName = CStr(Db.Scalar("SELECT Picture FROM [Settings].[News] WHERE NewsID = @p0", newsID))

            ' A new Site that never signs in stands for an anonymous shopper, so the storefront
            ' checks see what the public sees.
            Dim shopper As New Site()
            shopper.Get("Design1/News.aspx")
            Assert.Contains(title, shopper.Html)
            Assert.Contains("news_pictures/" & pictureName, shopper.Html)
            Assert.Contains("Annotation of the test news", shopper.Html)
            shopper.Get("Design1/NewsView.aspx?ID=" & newsID)
            Assert.Contains("<p>Text of the test news</p>", shopper.Html)
            ' The picture is fetched with a plain HttpClient, outside any session, because the
            ' file is served straight from the web folder.
            Using client As New HttpClient()
                ' The shrink keeps the aspect ratio: the scale is min(100/240, 100/120) = 100/240,
                ' so 240 x 120 becomes 100 x 50. The bytes are read as a JPEG, so the check also
                ' needs the editor to have saved the picture in that format.
                Assert.Equal((100, 50), JpegSize(client.GetByteArrayAsync(Site.Root & "news_pictures/" & pictureName).Result))
            End Using

            ' Posting DropDownList1 as the event target reloads the list for category 1. That
            ' category shows other news but not this one, and switching back to 2 brings it back.
            site.Post(New Dictionary(Of String, String) From {{"DropDownList1", "1"}}, eventTarget:="DropDownList1")
            Assert.Contains("Demo Shop is open", site.Html)
            Assert.DoesNotContain(title, site.Html)
            site.Post(New Dictionary(Of String, String) From {{"DropDownList1", "2"}}, eventTarget:="DropDownList1")
            Assert.Contains(title, site.Html)
            ' The delete link is found in the grid row that shows the title, so the link clicked
            ' belongs to this news and not to its neighbours.
            site.Post(New Dictionary(Of String, String), eventTarget:=RowTarget(site, title, "lnkDelete"))
            Assert.DoesNotContain(title, site.Html)
            Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [Settings].[News] WHERE Title = @p0", title)))
            ' Deleting the news must also remove its picture from the site's web folder, which
            ' sits under Db.Folder.
            Assert.False(File.Exists(Path.Combine(Db.Folder, "web", "news_pictures", pictureName)))
        Finally
            ' This cleanup runs even when an assertion fails. Db.Scalar is used for plain
            ' statements as well, and its result is ignored here.
            Db.Scalar("DELETE FROM [Settings].[News] WHERE Title = @p0", title)
            If pictureName IsNot Nothing Then File.Delete(Path.Combine(Db.Folder, "web", "news_pictures", pictureName))
        End Try
    End Sub

    <Fact>
    Public Sub NewsEditorRefusesAnEmptyTitleAndNewsBeyondTheTrialLimit()
        Dim site = New Site().SignIn()
        site.Get("admin/m_News.aspx")
        ' Counting the existing news first means the filler loop adds only what is missing. A
        ' table that already has six or more rows gets no fillers.
        Dim count = CInt(Db.Scalar("SELECT COUNT(*) FROM [Settings].[News]"))
        ' An empty title is refused before any trial check, so "No title" appears while the table
        ' may still hold room.
        site.Post(New Dictionary(Of String, String) From {{"txtTitle", ""}, {"FCKeditor1", "<p>Text</p>"}}, "btnSave")
        Assert.Equal("No title", site.Label("lblError"))
        Try
            ' This brings the table to exactly six rows. With three existing rows, i runs over 4,
            ' 5 and 6 and inserts three fillers. Only the columns the insert needs are given.
            For i = count + 1 To 6
                Db.Scalar("INSERT INTO [Settings].[News] ([NewsCategoryID], [AddDate], [Title], [ShowOnMainPage]) VALUES (1, GETDATE(), N'Trial limit filler', 0)")
            Next
            site.Post(New Dictionary(Of String, String) From {{"txtTitle", "One news too many"}, {"FCKeditor1", "<p>Text</p>"}}, "btnSave")
            ' With six rows stored, the editor refuses another save and shows its trial refusal
            ' text in lblError.
            Assert.Equal("Вы не можете добавлять больше новостей. Приобретите полную версию.", site.Label("lblError"))
            ' The refused save must not have written a row, and the check for that is done
            ' straight in the database.
            Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [Settings].[News] WHERE Title = N'One news too many'")))
        Finally
            ' Both the fillers and any row the refused save might have written are removed,
            ' whatever the assertions did.
            Db.Scalar("DELETE FROM [Settings].[News] WHERE Title IN (N'Trial limit filler', N'One news too many')")
        End Try
    End Sub

    <Fact>
    Public Sub NewsCategoryIsAddedShownOnTheStorefrontAndAnEmptyNameRefused()
        Const name = "Admin content test category"
        Dim site = New Site().SignIn()
        site.Get("admin/NewsCategory.aspx")
        ' LinkButton1 switches the page to its insert form. The details view's Insert link exists
        ' only after this.
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("LinkButton1"))
        ' DetailsView1$ctl01 is the posted key of the category name box. Sending it empty must
        ' bring up the missing-name message.
        site.Post(New Dictionary(Of String, String) From {{"DetailsView1$ctl01", ""}}, eventTarget:=LinkTarget(site, "Insert"))
        Assert.Equal("Не указано название категории новостей.", site.Label("Message"))
        Try
            site.Post(New Dictionary(Of String, String) From {{"DetailsView1$ctl01", name}}, eventTarget:=LinkTarget(site, "Insert"))
            Assert.Contains(name, site.Html)
            Dim categoryID = CInt(Db.Scalar("SELECT ID FROM [Settings].[NewsCategory] WHERE Name = @p0", name))
            Dim shopper As New Site()
            ' The storefront's news list is filtered by the new category's ID, and its page
            ' heading ends with " - " and the category name.
            shopper.Get("Design1/News.aspx?CategoryID=" & categoryID)
            Assert.EndsWith(" - " & name, shopper.Label("lblPageName"))

            ' The delete link is taken from the grid row that shows the name, and deleting it must
            ' remove the row from the table as well.
            site.Post(New Dictionary(Of String, String), eventTarget:=RowTarget(site, name, "lnkDelete"))
            Assert.DoesNotContain(name, site.Html)
            Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [Settings].[NewsCategory] WHERE Name = @p0", name)))
        Finally
            ' This covers a failure that happens after the insert but before the delete link was
            ' clicked.
            Db.Scalar("DELETE FROM [Settings].[NewsCategory] WHERE Name = @p0", name)
        End Try
    End Sub

    ' Info pages and their categories (job 30)

    <Fact>
    Public Sub InfoPageLookupByAnIDThatIsNotANumberFindsNothing()
        Dim site = New Site().SignIn()
        ' "40x" is not a number, so the page stays at its own address without showing any page. In
        ' particular it must not show the delivery page's text, the one the template test below
        ' copies from.
        site.Get("admin/AuxPage.aspx?ID=40x")
        Assert.Equal("/admin/AuxPage.aspx", site.Url.AbsolutePath)
        Assert.DoesNotContain("Pick up your order", site.Html)
        site.Get("admin/AuxPage.aspx")
        ' The go-to box sends what was typed, "abc", into the query string unchanged.
        site.Post(New Dictionary(Of String, String) From {{"txtPageID", "abc"}}, "btnToGoAuxID")
        Assert.Equal("/admin/AuxPage.aspx?ID=abc", site.Url.PathAndQuery)
        ' Only the part of the HTML from the ID box onward is searched. Text that comes before the
        ' box on the page does not count.
        Assert.DoesNotContain("Delivery", site.Html.Substring(site.Html.IndexOf("txtPageID")))
    End Sub

    <Fact>
    Public Sub InfoPageIsAddedShownOnViewAuxAndAnEmptyNameRefused()
        Const name = "Admin content test page"
        Dim site = New Site().SignIn()
        ' cmd=addnew opens the details view in insert mode. The insert posts below rely on it.
        site.Get("admin/AuxPage.aspx?cmd=addnew")
        ' Category 14 and some text are given but no name, so the insert must be refused with the
        ' "enter a page heading" message.
        site.Post(New Dictionary(Of String, String) From {{"DropDownList2", "14"}, {"FCKeditor1", "<p>Text</p>"}}, eventTarget:=LinkTarget(site, "Insert"))
        Assert.Contains("Введите заголовок страницы", site.Label("Message"))
        Try
            ' The ctl-numbered keys are the details view's boxes in page order: ctl01 carries the
            ' page name and ctl02 the title, and ctl06 is sent as "9".
            site.Post(New Dictionary(Of String, String) From {{"DropDownList2", "14"}, {"DetailsView1$ctl01", name}, {"DetailsView1$ctl02", "Test page title"},
                      {"FCKeditor1", "<p>Text of the test page</p>"}, {"chkIndexAtSiteMap", "on"}, {"DetailsView1$ctl06", "9"}}, eventTarget:=LinkTarget(site, "Insert"))
            ' A good insert leaves the page at the add address, and the new name is in the HTML it
            ' returns.
            Assert.Equal("/admin/AuxPage.aspx?cmd=addnew", site.Url.PathAndQuery)
            Assert.Contains(name, site.Html)
            Dim pageID = CInt(Db.Scalar("SELECT AuxPageID FROM [Settings].[AuxPage] WHERE PageName = @p0", name))
            ' The new page gets a PsyID above 30.
            Assert.True(CInt(Db.Scalar("SELECT PsyID FROM [Settings].[AuxPage] WHERE AuxPageID = @p0", pageID)) > 30)
            Dim shopper As New Site()
            shopper.Get("Design1/ViewAux.aspx?ID=" & pageID)
            ' The storefront's ViewAux page shows the saved name as its heading and the saved text
            ' as its body.
            Assert.Equal(name, shopper.Label("lblPageName"))
            Assert.Contains("<p>Text of the test page</p>", shopper.Html)

            ' The grid with the delete command is on the plain list page, so the page is reloaded
            ' without cmd=addnew.
            site.Get("admin/AuxPage.aspx")
            ' The grid's delete is a postback to GridView1 with an argument such as Delete$3,
            ' taken from the row that shows the name.
            site.Post(New Dictionary(Of String, String) From {{"__EVENTARGUMENT", RowArgument(site, name, "Delete")}}, eventTarget:=site.Target("GridView1"))
            Assert.DoesNotContain(name, site.Html)
            Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [Settings].[AuxPage] WHERE PageName = @p0", name)))
        Finally
            Db.Scalar("DELETE FROM [Settings].[AuxPage] WHERE PageName = @p0", name)
        End Try
    End Sub

    <Fact>
    Public Sub InfoPagesBeyondTheTrialLimitAreRefused()
        Dim site = New Site().SignIn()
        Try
            ' This fills the table to ten rows. Each filler gets its own PsyID: with seven
            ' existing pages, i runs over 8, 9 and 10, giving 9008, 9009 and 9010.
            For i = CInt(Db.Scalar("SELECT COUNT(*) FROM [Settings].[AuxPage]")) + 1 To 10
                Db.Scalar("INSERT INTO [Settings].[AuxPage] ([PsyID], [AuxCategory], [PageName], [PageText]) VALUES (@p0, 14, N'Trial limit filler', N'x')", 9000 + i)
            Next
            site.Get("admin/AuxPage.aspx?cmd=addnew")
            ' At ten pages the refusal already shows when the add form is opened, before anything
            ' is posted.
            Assert.Contains("Вы не можете добавлять больше страниц. Приобретите полную версию.", site.Label("Message"))
            site.Post(New Dictionary(Of String, String) From {{"DropDownList2", "14"}, {"DetailsView1$ctl01", "One page too many"}, {"FCKeditor1", "<p>Text</p>"}},
                      eventTarget:=LinkTarget(site, "Insert"))
            ' Posting a complete page anyway is still refused, and the refused post writes no row.
            Assert.Contains("Вы не можете добавлять больше страниц.", site.Label("Message"))
            Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [Settings].[AuxPage] WHERE PageName = N'One page too many'")))
        Finally
            ' Removes the fillers and any row the refused insert might have written.
            Db.Scalar("DELETE FROM [Settings].[AuxPage] WHERE PageName IN (N'Trial limit filler', N'One page too many')")
        End Try
    End Sub

    <Fact>
    Public Sub InfoCategoryIsAddedFromATemplateAndAnEmptyNameRefused()
        Const name = "Admin content test info category"
        Dim site = New Site().SignIn()
        site.Get("admin/AuxCategory.aspx")
        ' lnkAdd opens the insert form, and that form is where the template drop-down and button
        ' appear.
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("lnkAdd"))
        ' The delivery page is found by its name. btnTemplate copies its text into the form.
        site.Post(New Dictionary(Of String, String) From {{"DropDownList1", CStr(Db.Scalar("SELECT AuxPageID FROM [Settings].[AuxPage] WHERE PageName = N'Delivery'"))}}, "btnTemplate")
        ' The copied text sits HTML-encoded inside the editor's field, so the page is decoded
        ' before the search.
        Assert.Contains("Pick up your order at the shop", WebUtility.HtmlDecode(site.Html))
        ' An empty name must be refused even after the template has filled the text.
        site.Post(New Dictionary(Of String, String) From {{"DetailsView1$ctl01", ""}}, eventTarget:=LinkTarget(site, "Insert"))
        Assert.Equal("Empty name", site.Label("Message"))
        Try
            site.Post(New Dictionary(Of String, String) From {{"DetailsView1$ctl01", name}, {"DetailsView1$ctl02", "x"}, {"FCKeditor1", "<p>About the category</p>"}},
                      eventTarget:=LinkTarget(site, "Insert"))
            Assert.Contains(name, site.Html)
            ' The test expects the stored SortOrder to be 0 after this insert.
            Assert.Equal(0, CInt(Db.Scalar("SELECT SortOrder FROM [Settings].[AuxCategory] WHERE Name = @p0", name)))
            ' The editor's HTML is stored as posted, without encoding.
            Assert.Equal("<p>About the category</p>", CStr(Db.Scalar("SELECT Description FROM [Settings].[AuxCategory] WHERE Name = @p0", name)))

            ' The grid's delete goes through the same GridView1 postback as for info pages, with
            ' the Delete$n argument of the row that shows the name.
            site.Post(New Dictionary(Of String, String) From {{"__EVENTARGUMENT", RowArgument(site, name, "Delete")}}, eventTarget:=site.Target("GridView1"))
            Assert.DoesNotContain(name, site.Html)
        Finally
            Db.Scalar("DELETE FROM [Settings].[AuxCategory] WHERE Name = @p0", name)
        End Try
    End Sub

    ' Subscribers, deactivation reasons (job 31)

    <Fact>
    Public Sub SubscribersAndDeactivationReasonsAreListed()
        Const email = "admin-content-test@example.com", reason = "Admin content test: too many letters"
        Try
            ' Marking the admin's customer record as subscribed puts it on the subscription list,
            ' which the lnkMore step below opens.
            Db.Scalar("UPDATE [Customers].[Customer] SET Subscribed4News = 1 WHERE Login = N'admin'")
            ' An active subscriber row is written straight into the table. The codes are
            ' placeholders, because this test only lists subscribers and never activates them.
            Db.Scalar("INSERT INTO [dbo].[Subscribe] ([Email], [ActivateCode], [DectivateCode], [Enable], [RegDate], [ActivateDate]) VALUES (@p0, N'a', N'd', 1, GETDATE(), GETDATE())", email)
            ' The reason is written straight into the table as well, so that the reasons page has
            ' a known line to show.
            Db.Scalar("INSERT INTO [dbo].[SubscribeDeactivateReason] ([MessageText], [AddDate]) VALUES (@p0, GETDATE())", reason)
            Dim site = New Site().SignIn()
            site.Get("admin/SubscriptionUnreg.aspx")
            Assert.Contains(email, site.Html)
            site.Get("admin/SubscribeDeactivateReason.aspx")
            Assert.Contains(reason, site.Html)
            site.Get("admin/subscription.aspx")
            Assert.Contains("shop@localhost", site.Html)
            ' lnkMore in the admin's row opens the customer card for CustomerID 1, which is the
            ' admin's own record.
            site.Post(New Dictionary(Of String, String), eventTarget:=RowTarget(site, "shop@localhost", "lnkMore"))
            Assert.Equal("/admin/ViewCustomer.aspx?CustomerID=1", site.Url.PathAndQuery)
        Finally
            ' Undoes all three writes. The reason holds no % or _, so this LIKE matches only that
            ' exact text.
            Db.Scalar("UPDATE [Customers].[Customer] SET Subscribed4News = 0 WHERE Login = N'admin'")
            Db.Scalar("DELETE FROM [dbo].[Subscribe] WHERE Email = @p0", email)
            Db.Scalar("DELETE FROM [dbo].[SubscribeDeactivateReason] WHERE MessageText LIKE @p0", reason)
        End Try
    End Sub

    ' Messages to customers and subscribers (job 32)

    <Fact>
    Public Sub MessageIsCheckedMailedToSubscribedCustomersAndLogged()
        Const title = "Admin content test message"
        Dim site = New Site().SignIn()
        Try
            ' The admin's customer record has to be subscribed, or the send to registered
            ' customers below would have no recipient.
            Db.Scalar("UPDATE [Customers].[Customer] SET Subscribed4News = 1 WHERE Login = N'admin'")
            site.Get("admin/SendMessage.aspx")
            ' Button1 loads the template with FormatType 5 into the editor, and its #NAME#
            ' placeholder must come through unreplaced.
            site.Post(New Dictionary(Of String, String) From {{"DropDownList1", CStr(Db.Scalar("SELECT ID FROM [Settings].[MailFormat] WHERE FormatType = 5"))}, {"Whom", "rbToAll"}}, "Button1")
            Assert.Contains("Dear #NAME#,", WebUtility.HtmlDecode(site.Html))
            ' Each of the next three posts fails one check: first the subject is empty, then the
            ' subject contains HTML, then the body is empty.
            site.Post(New Dictionary(Of String, String) From {{"txtTitle", ""}, {"FCKeditor1", "<p>Hello</p>"}, {"Whom", "rbToAll"}}, "btnSend")
            Assert.Equal("Укажите тему письма", site.Label("lblError"))
            site.Post(New Dictionary(Of String, String) From {{"txtTitle", "<b>News</b>"}, {"FCKeditor1", "<p>Hello</p>"}, {"Whom", "rbToAll"}}, "btnSend")
            Assert.StartsWith("HTML  формат", site.Label("lblError"))
            site.Post(New Dictionary(Of String, String) From {{"txtTitle", title}, {"FCKeditor1", ""}, {"Whom", "rbToAll"}}, "btnSend")
            Assert.Equal("Укажите содержимое письма", site.Label("lblError"))
            ' None of the refused posts may have sent a mail with this subject.
            Assert.DoesNotContain(Db.Mails(), Function(m) m.Subject = title)

            ' rbToREG sends to subscribed registered customers, and #NAME# is replaced per
            ' recipient with that customer's name.
            site.Post(New Dictionary(Of String, String) From {{"txtTitle", title}, {"FCKeditor1", "<p>Dear #NAME#, hello</p>"}, {"Whom", "rbToREG"}}, "btnSend")
            Assert.Equal("", site.Label("lblError"))
            Assert.Contains(Db.Mails(), Function(m) m.Subject = title AndAlso m.To = "shop@localhost" AndAlso m.Body.Contains("Dear Shop Administrator, hello"))
            ' Each send writes one log row with its subject, and the log grid on the page shows
            ' it.
            Assert.Equal(1, CInt(Db.Scalar("SELECT COUNT(*) FROM [dbo].[MessageLog] WHERE Title = @p0", title)))
            Assert.Contains(title, site.Label("GridView1"))
            ' lnkDeleteFirst removes the first log entry. The count that follows covers the whole
            ' table, so the test expects its own send to have been the only entry.
            site.Post(New Dictionary(Of String, String) From {{"Whom", "rbToAll"}}, eventTarget:=site.Target("lnkDeleteFirst"))
            Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [dbo].[MessageLog]")))
        Finally
            ' Undoes the subscription and removes the log row in case the delete link was never
            ' reached.
            Db.Scalar("UPDATE [Customers].[Customer] SET Subscribed4News = 0 WHERE Login = N'admin'")
            Db.Scalar("DELETE FROM [dbo].[MessageLog] WHERE Title = @p0", title)
        End Try
    End Sub

    ' Steps the tests share

    ''' <summary>Width and height of a JPEG picture, read from its frame header.</summary>
    Private Shared Function JpegSize(jpeg As Byte()) As (Integer, Integer)
        Dim i = 2
        While jpeg(i + 1) <> &HC0
            i += 2 + jpeg(i + 2) * 256 + jpeg(i + 3)
        End While
        Return (jpeg(i + 7) * 256 + jpeg(i + 8), jpeg(i + 5) * 256 + jpeg(i + 6))
    End Function

    ''' <summary>The event target of the link button with the given ID in the grid row that shows the text.</summary>
    Private Shared Function RowTarget(site As Site, text As String, id As String) As String
        Dim row = Regex.Matches(site.Html, "<tr>.*?</tr>", RegexOptions.Singleline).First(Function(m) m.Value.Contains(text)).Value
        Return Regex.Match(row, "__doPostBack\(&#39;([^&]*\$" & id & ")&#39;").Groups(1).Value
    End Function

    ''' <summary>The argument (Delete$n, Select$n) of the grid command in the row that shows the text.</summary>
    Private Shared Function RowArgument(site As Site, text As String, command As String) As String
        Dim row = Regex.Matches(site.Html, "<tr>.*?</tr>", RegexOptions.Singleline).First(Function(m) m.Value.Contains(text)).Value
        Return Regex.Match(row, command & "\$\d+").Value
    End Function

    ''' <summary>The event target of the details view's command link with the given text (Insert, Update).</summary>
    Private Shared Function LinkTarget(site As Site, text As String) As String
        Return Regex.Match(site.Html, "__doPostBack\(&#39;([^&]*DetailsView1\$ctl\d+)&#39;,&#39;&#39;\)"">" & text & "<").Groups(1).Value
    End Function
End Class
