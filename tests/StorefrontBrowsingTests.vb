Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>Tests that change a shop setting for the sessions they start run alone, after the others.</summary>
<CollectionDefinition("Storefront settings", DisableParallelization:=True)>
Public Class StorefrontSettingsCollection
End Class

''' <summary>Storefront browsing (jobs 1, 2, 3, 4, 6, 12, 13, 16, 17) through the running site, on the seed data.</summary>
<Collection("Storefront settings")>
Public Class StorefrontBrowsingTests

    ''' <summary>A log file RalleNia.Debug writes under web/App_Data/errlog.</summary>
    Private Shared Function Log(name As String) As String
        ' Db.Folder walks up from the test binaries to the folder holding start.sh, so the errlog
        ' path is found from the repository and not from the working directory.
        Dim file = Path.Combine(Db.Folder, "web", "App_Data", "errlog", name)
        ' A log that does not exist reads as the empty string, so an Assert.Contains on it fails
        ' as an ordinary mismatch instead of throwing FileNotFoundException.
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
    End Function

    ''' <summary>Opens a page in a new session started while a shop setting holds the given value.</summary>
    Private Shared Function WithSetting(name As String, value As String, path As String) As Site
        ' The current value is read first so that the Finally block can write it back. The UPDATEs
        ' change only an existing row, so a name missing from the table is never created here.
        Dim old = CStr(Db.Scalar("SELECT [Value] FROM [Settings].[Settings] WHERE [Name] = @p0", name))
        ' Db.Scalar binds arguments by position: @p0 is the setting name and @p1 the new value.
        Db.Scalar("UPDATE [Settings].[Settings] SET [Value] = @p1 WHERE [Name] = @p0", name, value)
        Try
            ' A new Site has an empty cookie jar and sends no session cookie, so this Get starts a
            ' fresh server session while the changed value is in the table.
            Dim site As New Site()
            site.Get(path)
            Return site
        Finally
            ' The restore runs even when the Get throws. The returned Site keeps the session begun
            ' under the changed value, so callers go on reading its pages after the table is back.
            ' The collection's disabled parallelization keeps other tests' sessions from starting
            ' during the change.
            Db.Scalar("UPDATE [Settings].[Settings] SET [Value] = @p1 WHERE [Name] = @p0", name, old)
        End Try
    End Function

    <Fact>
    Public Sub HomeShowsSpecialOffersNewsCategoryMenuAndInfoLinks()
        Dim site As New Site()
        site.Get("Design1/Default.aspx")
        Assert.Contains("Laptop 15.6""", site.Html)
        Assert.Contains("Smartphone Mini", site.Html)
        Assert.Contains("55,000.00 rub.", site.Html)
        Assert.Contains("Demo Shop is open", site.Html)
        ' The news test finds this title on News.aspx, so its absence here shows that the home
        ' page lists fewer news items than the news page.
        Assert.DoesNotContain("New smartphones", site.Html)
        ' The menu entry carries the category's product count, and it matches the three products
        ' that the paging test finds below Computers.
        Assert.Contains("Computers (3)", site.Html)
        Assert.Contains(">About us</a>", site.Html)
    End Sub

    <Fact>
    Public Sub CatalogueShowsTheCategoryWithItsSubCategoriesPictureAndProducts()
        Dim site As New Site()
        site.Get("Design1/News.aspx")
        ' The category menu opens the category's page.
        Dim node = Regex.Match(WebUtility.HtmlDecode(site.Html), "__doPostBack\('([^']*\$TreeView1)','([^']*)'\)""[^>]*>Computers \(3\)<")
        ' The regex reads the TreeView node's postback target and argument from the decoded HTML.
        ' Posting them as __EVENTTARGET and __EVENTARGUMENT replays a click on the node.
        site.Post(New Dictionary(Of String, String) From {{"__EVENTARGUMENT", node.Groups(2).Value}}, eventTarget:=node.Groups(1).Value)
        ' Site.Url holds the final address after redirects, so its query shows that the click
        ' ended on the category's catalogue page.
        Assert.Contains("CategoryID=ID10000001", site.Url.Query)
        Assert.Contains("Laptops and desktop computers.", site.Html)
        Assert.Contains("products_pictures/computers.jpg", site.Html)
        Assert.Contains("Laptop 14""", site.Html)
        Assert.Contains("Desktop PC", site.Html)
        Assert.Contains("45,000.00 rub.", site.Html)
        ' The check starts at class="Center" so that text earlier on the page cannot satisfy it.
        ' If the marker is missing, IndexOf gives -1 and Substring throws, which fails the test.
        Assert.DoesNotContain("Smartphone", site.Html.Substring(site.Html.IndexOf("class=""Center""")))
        ' A sub-category link opens the sub-category with its own products only.
        site.Get("Design1/" & Regex.Match(site.Html, "href='([^']*CategoryID=ID10000004)'>Laptops \(2\)</a>").Groups(1).Value)
        ' The breadcrumb links back to the parent category, which shows that this page is the
        ' Laptops sub-category.
        Assert.Contains("Main page</a> &gt; <a href=""Catalog.aspx?CategoryID=ID10000001"">Computers</a>", site.Html)
        Assert.Contains("Laptop 15.6""", site.Html)
        ' Desktop PC sits under Computers but not under Laptops, so its absence here shows the
        ' parent's other products are left out.
        Assert.DoesNotContain("Desktop PC", site.Html.Substring(site.Html.IndexOf("class=""Center""")))
    End Sub

    <Fact>
    Public Sub CataloguePagesThroughTheProducts()
        ' Two products a page: the three products below Computers take two pages.
        Dim site = WithSetting("ProductsPerPage", "2", "Design1/Catalog.aspx?CategoryID=ID10000001")
        ' Distinct collapses repeated links to the same product. The closing-quote class keeps
        ' each captured ID whole.
        Dim firstPage = Regex.Matches(site.Html, "Details.aspx\?ProductID=(IDP\d+)['""]").Select(Function(m) m.Groups(1).Value).Distinct().ToList()
        Assert.Equal(2, firstPage.Count)
        ' The pager text gives the range shown and the total, here items 1 to 2 of 3.
        Assert.Contains("1-2 из 3", site.Html)
        ' site.Target finds the full name of the next-page link's postback. The empty field set
        ' means the form carries only its hidden fields, such as the view state.
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("llbNext"))
        Dim secondPage = Regex.Matches(site.Html, "Details.aspx\?ProductID=(IDP\d+)['""]").Select(Function(m) m.Groups(1).Value).Distinct().ToList()
        Assert.Single(secondPage)
        Assert.DoesNotContain(secondPage(0), firstPage)
        ' With two products a page and three in all, the second page holds only the third product.
        Assert.Contains("3-3 из 3", site.Html)
    End Sub

    <Fact>
    Public Sub CatalogueOfAMissingCategoryGoesHome()
        Dim site As New Site()
        site.Get("Design1/Catalog.aspx?CategoryID=ID19999999")
        ' The comparison ignores case because the redirected path's case can differ from the one
        ' requested.
        Assert.EndsWith("/default.aspx", site.Url.AbsolutePath, StringComparison.OrdinalIgnoreCase)
        Assert.Contains("Smartphone Mini", site.Html)
    End Sub

    <Fact>
    Public Sub DetailsShowsPhotosPropertiesRelatedProductsAndPrice()
        Dim site As New Site()
        site.Get("Design1/Details.aspx?ProductID=IDP0000001")
        Assert.Contains("Laptop 14""", site.Html)
        Assert.Contains("14-inch screen, 8 GB memory", site.Html)
        Assert.Contains("<b>Screen size:</b> 14""", site.Html)
        ' 1_middle is the first photo at middle size, and 2_xsmall is the second photo's
        ' thumbnail.
        Assert.Contains("products_pictures/1_middle.jpg", site.Html)
        Assert.Contains("products_pictures/2_xsmall.jpg", site.Html)
        Assert.Contains("45,000.00", site.Html)
        Assert.Contains(">USB mouse</a>", site.Html)
        Assert.Contains("Catalog.aspx?CategoryID=ID10000004", site.Html)
    End Sub

    <Fact>
    Public Sub DetailsThumbnailShowsItsPhotoInTheMiddle()
        Dim site As New Site()
        site.Get("Design1/Details.aspx?ProductID=IDP0000001")
        ' The thumbnail is an image input, and its full control name is read from the tag whose
        ' src is the second photo's thumbnail.
        Dim thumbnail = Regex.Match(site.Html, "name=""([^""]*imgSmall)""[^>]*src=""[^""]*/2_xsmall.jpg""").Groups(1).Value
        ' A browser posts an image button as name.x and name.y click coordinates, which is how the
        ' server learns that this thumbnail was pressed. Any coordinates do.
        site.Post(New Dictionary(Of String, String) From {{thumbnail & ".x", "3"}, {thumbnail & ".y", "4"}})
        ' After the click, the middle picture shows photo 2 with its own alt text, and its onclick
        ' opens the big version.
        Assert.Matches("imgMiddle"" src=""[^""]*/2_middle.jpg"" alt=""Side view"" onclick=""[^""]*/2_big.jpg", site.Html)
    End Sub

    <Fact>
    Public Sub PrintableVersionShowsNamePhotoDescriptionPropertiesAndAddress()
        Dim site As New Site()
        site.Get("Design1/Details.aspx?ProductID=IDP0000001")
        ' The printable version's URL sits inside an onclick with HTML-encoded quotes (&#39;), so
        ' the regex takes the text between them.
        site.Get("Design1/" & Regex.Match(site.Html, "open_printable_version\(&#39;([^&]*)&#39;").Groups(1).Value)
        Assert.Equal("Laptop 14""", site.Label("lblProductName"))
        Assert.Contains("src=""../products_pictures/1_big.jpg""", site.Html)
        Assert.Contains("14-inch screen, 8 GB memory", site.Label("lblDescription"))
        Assert.Contains("<b>Screen size:</b> 14""", site.Html)
        ' The address label gives the site's address up to the design folder.
        Assert.Equal("http://127.0.0.1:8080/Design1", site.Label("lblAddress"))
    End Sub

    <Fact>
    Public Sub DetailsShowsTheOfferPriceWithTheProductDiscount()
        Dim site As New Site()
        site.Get("Design1/Details.aspx?ProductID=IDP0000002")
        Assert.Contains("55,000.00 rub.", site.Html)
        ' 55,000.00 less the product's 5.00% discount is 52,250.00.
        Assert.Contains("52,250.00", site.Html)
        Assert.Contains("Скидка 5.00%", site.Html)
    End Sub

    <Fact>
    Public Sub DetailsOfAMissingProductGoesHome()
        Dim site As New Site()
        site.Get("Design1/Details.aspx?ProductID=IDP9999999")
        Assert.EndsWith("/default.aspx", site.Url.AbsolutePath, StringComparison.OrdinalIgnoreCase)
    End Sub

    <Fact>
    Public Sub LoggedInCustomerRatesAProductOnce()
        ' The next three statements reset the product's ratings: its rows are deleted, its average
        ' is zeroed and one vote of 5 from another client is added. This keeps the expected
        ' average the same on every run.
        Db.Scalar("DELETE FROM [Catalog].[Ratio] WHERE [ProductID] = @p0", "IDP0000003")
        Db.Scalar("UPDATE [Catalog].[Product] SET [Ratio] = 0 WHERE [ID] = @p0", "IDP0000003")
        Db.Scalar("INSERT INTO [Catalog].[Ratio] ([ProductID], [ProductRatio], [ClientName]) VALUES (@p0, 5, 'another')", "IDP0000003")
        Dim site As New Site()
        site.Get("Design1/Details.aspx?ProductID=IDP0000003")
        ' The sign-in box on the details page logs in the admin account.
        site.Post(New Dictionary(Of String, String) From {{"txtLogin", "admin"}, {"txtPassword", "admin123"}}, "btnLogin")
        ' The page is reloaded so that the rating control is rendered for the signed-in customer.
        site.Get("Design1/Details.aspx?ProductID=IDP0000003")
        ' site.Target("ThaiRating", "2") finds the star postback whose argument is 2, and the post
        ' replays a click on it.
        site.Post(New Dictionary(Of String, String) From {{"__EVENTARGUMENT", "2"}}, eventTarget:=site.Target("ThaiRating", "2"))
        ' The average of 5 and 2, over integers as SQL Server takes it: 3.
        Assert.Equal(3D, CDec(Db.Scalar("SELECT [Ratio] FROM [Catalog].[Product] WHERE [ID] = @p0", "IDP0000003")))
        ' Exactly one rating row belongs to admin.
        Assert.Equal(1, CInt(Db.Scalar("SELECT COUNT(*) FROM [Catalog].[Ratio] WHERE [ProductID] = @p0 AND [ClientName] = @p1", "IDP0000003", "admin")))
        ' The vote is taken: the stars show it and take no second one.
        Assert.Contains("(2 ", site.Html)
        ' No postback call to the rating control remains, whether HTML-encoded or plain, so the
        ' stars cannot be clicked again.
        Assert.DoesNotContain("ThaiRating&#39;,&#39;", site.Html)
        Assert.DoesNotContain("ThaiRating','", site.Html)
    End Sub

    <Fact>
    Public Sub AnonymousShopperCannotRate()
        Dim site As New Site()
        site.Get("Design1/Details.aspx?ProductID=IDP0000004")
        ' The rating control is shown but, as the next two asserts check, has no postback call, so
        ' an anonymous shopper cannot vote.
        Assert.Contains("ThaiRating", site.Html)
        Assert.DoesNotContain("ThaiRating&#39;,&#39;", site.Html)
        Assert.DoesNotContain("ThaiRating','", site.Html)
    End Sub

    <Fact>
    Public Sub SearchFindsProductsByName()
        Dim site As New Site()
        site.Get("Design1/AdvancedSearch.aspx")
        site.Post(New Dictionary(Of String, String) From {{"txtProductName", "Smartphone"}}, "btnSearch")
        Assert.Contains("Smartphone Mini", site.Html)
        Assert.Contains("Smartphone Max", site.Html)
        Assert.Contains("20,000.00 rub.", site.Html)
        Assert.DoesNotContain("Laptop 14", site.Html)
    End Sub

    <Fact>
    Public Sub SearchRefusesAnEmptyNameAndReportsNoMatch()
        Dim site As New Site()
        site.Get("Design1/AdvancedSearch.aspx")
        ' A name of only spaces is refused as empty, and no product links are listed.
        site.Post(New Dictionary(Of String, String) From {{"txtProductName", "  "}}, "btnSearch")
        Assert.Matches("id=""[^""]*lblError""", site.Html)
        Assert.DoesNotContain("Details.aspx?ProductID=", site.Html)
        ' This post comes from the refused page's form, so the search runs again from the same
        ' page.
        site.Post(New Dictionary(Of String, String) From {{"txtProductName", "Typewriter"}}, "btnSearch")
        Assert.Contains("Not found", site.Html)
        Assert.DoesNotContain("Details.aspx?ProductID=", site.Html)
    End Sub

    <Fact>
    Public Sub NewsListAndOneNewsItem()
        Dim site As New Site()
        site.Get("Design1/News.aspx")
        Assert.Contains("New smartphones", site.Html)
        Assert.Contains("3% off orders from 50,000", site.Html)
        ' The news item's ID is looked up by its title, because the identity value can differ from
        ' one database to another.
        Dim id = CInt(Db.Scalar("SELECT [NewsID] FROM [Settings].[News] WHERE [Title] = @p0", "Demo Shop is open"))
        site.Get("Design1/NewsView.aspx?ID=" & id)
        Assert.Contains(":: Demo Shop is open", site.Html)
        Assert.Contains("computers, phones and accessories with delivery", site.Html)
    End Sub

    <Fact>
    Public Sub NewsItemRefusesAWrongID()
        Dim site As New Site()
        site.Get("Design1/NewsView.aspx?ID=abc")
        ' A non-numeric ID gives the error text instead of an exception.
        Assert.Contains("Wrong parameters", site.Html)
    End Sub

    <Fact>
    Public Sub InfoPageShowsItsTextAndMetaTags()
        Dim site As New Site()
        ' The page ID is looked up by its name, for the same reason as the news ID.
        Dim id = CInt(Db.Scalar("SELECT [AuxPageID] FROM [Settings].[AuxPage] WHERE [PageName] = @p0", "About us"))
        site.Get("Design1/ViewAux.aspx?ID=" & id)
        Assert.Contains("Demo Shop sells computers, phones and accessories.", site.Html)
        ' The title tag is spread over lines and indentation. Removing CR, LF, tabs and double
        ' spaces joins it into one string. An odd run of spaces still leaves one space behind.
        Assert.Contains("<title>Demo Shop - About us</title>", site.Html.Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "").Replace("  ", ""))
        Assert.Contains("content=""shop, about""", site.Html)
    End Sub

    <Fact>
    Public Sub CurrencySwitchChangesThePricesShown()
        Dim site As New Site()
        site.Get("Design1/Catalog.aspx?CategoryID=ID10000004")
        Assert.Contains("45,000.00 rub.", site.Html)
        ' The drop-down posts back on change, so both the new value and the drop-down as event
        ' target are sent. At 45,000 rub. to 1,500 $, the seed rate is 30 to 1.
        site.Post(New Dictionary(Of String, String) From {{"cboCurrency", "USD"}}, eventTarget:="cboCurrency")
        Assert.Contains("1,500.00 $", site.Html)
        Assert.DoesNotContain("45,000.00 rub.", site.Html)
        site.Get("Design1/Details.aspx?ProductID=IDP0000001")
        ' The chosen currency stays in the session and still applies on another page.
        Assert.Contains("1,500.00", site.Html)
    End Sub

    <Fact>
    Public Sub DesignSwitchOpensTheChosenDesignsHomePage()
        Dim site As New Site()
        site.Get("Design1/News.aspx")
        ' The path checked below is lower-case, so the design switch redirects to a lower-case
        ' address.
        site.Post(New Dictionary(Of String, String) From {{"DropDownListDesign", "Design1"}}, eventTarget:="DropDownListDesign")
        Assert.EndsWith("/design1/default.aspx", site.Url.AbsolutePath)
        Assert.Contains("Smartphone Mini", site.Html)
    End Sub

    <Fact>
    Public Sub ErrorPagesShowTheSessionsErrorAndLogIt()
        ' A setting Session_Start cannot read leaves its error in the session; the storefront sends the shopper to err.aspx.
        Dim site = WithSetting("DefaultCustomerGroupID", "x", "Design1/News.aspx")
        ' The invalid value "x" makes the new session hold an error, and the storefront redirects
        ' it to err.aspx.
        Assert.EndsWith("/Design1/err.aspx", site.Url.AbsolutePath)
        Assert.Contains("at SessionStart", site.Html)
        ' The same error text is also written to the unexpected-error log.
        Assert.Contains("at SessionStart", Log("errUnexpected.log"))
        ' The site-root error page shows the same text, and its button clears it.
        site.Get("default.aspx")
        Assert.Contains("at SessionStart", site.Html)
        ' Button1 on the root error page clears the session's stored error.
        site.Post(New Dictionary(Of String, String), "Button1")
        ' Reloading shows that the error text is gone from the session.
        site.Get("default.aspx")
        Assert.DoesNotContain("at SessionStart", site.Html)
    End Sub

    <Fact>
    Public Sub MissingPageGivesError404AndIsLogged()
        Dim site As New Site()
        site.Get("Design1/NoSuchPage.aspx")
        ' The request for a page that does not exist ends, after redirects, on the design's 404
        ' page.
        Assert.EndsWith("/Design1/error_404.aspx", site.Url.AbsolutePath)
        Assert.Contains("Ошибка 404", site.Html)
        ' The missing path is written to the 404 log.
        Assert.Contains("/Design1/NoSuchPage.aspx", Log("err404.log"))
    End Sub

    <Fact>
    Public Sub AccessDeniedPageExplainsTheRefusal()
        Dim site As New Site()
        site.Get("Design1/AccessDenied.aspx")
        ' The page can be requested directly, without signing in.
        Assert.Contains("Access denied.", site.Html)
    End Sub
End Class
