Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>Administration, catalogue (jobs 20, 21, 22): the category tree, products with their prices, photos,
''' properties, related products and special offers, and the property lists, through the running site as the
''' admin. Each test works in categories of its own and deletes them at the end.</summary>
Public Class AdminCatalogTests

    ''' <summary>A 40 x 20 PNG picture, uploaded as a product photo.</summary>
    Private Const Png As String = "iVBORw0KGgoAAAANSUhEUgAAACgAAAAUCAIAAABwJOjsAAAAJElEQVR42mM4YWQ0IIhh1OJRi0ctHrV41OJRi0ctHrV45FgMAAkCqa6SSRDpAAAAAElFTkSuQmCC"

    ''' <summary>
    ''' Turns alternating name and value arguments into form fields. A trailing name with no value
    ''' after it is dropped, and a name given twice keeps its last value.
    ''' </summary>
    Private Shared Function Fields(ParamArray pairs() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i = 0 To pairs.Length - 2 Step 2
            d(pairs(i)) = pairs(i + 1)
        Next
        Return d
    End Function

    ''' <summary>Posts back the first link whose call names a control ID matching the pattern and an argument starting so.</summary>
    Private Shared Sub Click(site As Site, id As String, Optional argument As String = "", Optional more As Dictionary(Of String, String) = Nothing, Optional after As String = "")
        ' The markup is decoded first so that entity-encoded quotes in the link attributes become
        ' the plain quotes the pattern looks for. The search starts at the first occurrence of
        ' after. An empty after, or one that is not found (IndexOf gives -1, which Math.Max raises
        ' to 0), searches the whole page.
        Dim html = WebUtility.HtmlDecode(site.Html)
        ' id is used as a regular expression and is not escaped, so callers can pass patterns such
        ' as GridView2\$ctl[0-9]+; the optional prefix ending in $ takes the naming containers.
        ' argument is escaped and matched as a prefix. For example, with
        ' __doPostBack('ctl00$GridView1','Select$0') and the arguments "GridView1" and "Select$0",
        ' group 1 is ctl00$GridView1 and group 2 is Select$0.
        Dim m = Regex.Match(html.Substring(Math.Max(0, html.IndexOf(after))), "__doPostBack\('((?:[^']*\$)?" & id & ")','(" & Regex.Escape(argument) & "[^']*)'\)")
        Assert.True(m.Success, "no link " & id & " " & argument)
        ' When more is given, __EVENTARGUMENT is written into that same dictionary, so a caller
        ' that reuses it would post the argument again.
        Dim f = If(more, New Dictionary(Of String, String))
        f("__EVENTARGUMENT") = m.Groups(2).Value
        site.Post(f, eventTarget:=m.Groups(1).Value)
    End Sub

    ''' <summary>
    ''' Formats with the invariant culture, so the expected strings such as False, 9 or a count do
    ''' not depend on the machine's culture. Nothing and DBNull both give an empty string, which is
    ''' what AddProduct returns for a refused product.
    ''' </summary>
    Private Shared Function Value(sql As String, ParamArray args() As Object) As String
        Return Convert.ToString(Db.Scalar(sql, args), Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Adds a category with the catalogue's category popup; returns its ID.</summary>
    Private Shared Function AddCategory(site As Site, name As String, Optional parent As String = "0") As String
        site.Get("admin/m_Category.aspx?CategoryID=" & parent)
        ' The btnNew post comes first so that the btnInsert post is made from the new-category
        ' form it returns.
        site.Post(Fields(), "btnNew")
        site.Post(Fields("txtName", name, "txtSortOrder", "5", "chkEnabled", "on"), "btnInsert")
        ' The ID is found again by name, so names must be unique. The tests append the Db.Unique
        ' value to make them so.
        Return Value("SELECT [ID] FROM [Catalog].[Category] WHERE [Name] = @p0", name)
    End Function

    ''' <summary>Adds a product with the product popup; returns its ID, empty when it was not added.</summary>
    Private Shared Function AddProduct(site As Site, category As String, name As String, price As String) As String
        site.Get("admin/m_Product.aspx?CategoryID=" & category)
        ' chkEnabled is sent as on because a checkbox that is missing from a post counts as
        ' unticked.
        site.Post(Fields("cboCategory", category, "txtName", name, "txtPrice", price, "txtAmount", "7", "chkEnabled", "on"), "btnAdd_Edit")
        Return Value("SELECT [ID] FROM [Catalog].[Product] WHERE [Name] = @p0", name)
    End Function

    ''' <summary>Deletes a category with its sub-categories and products (the catalogue's delete link).</summary>
    Private Shared Sub DeleteCategory(site As Site, id As String)
        site.Get("admin/Catalog.aspx?CategoryID=" & id)
        Click(site, "lnkDeleteCategory")
    End Sub

    <Fact>
    Public Sub CategoryTreeAddRenameEnableSortAndDelete()
        Dim site = New Site().SignIn()
        ' The Db.Unique value is appended to every name this test creates, so the lookups by name
        ' find only this test's rows.
        Dim t = Db.Unique()
        Dim parent = AddCategory(site, "Tools " & t)
        Assert.Matches("^ID1[0-9]{7}$", parent)
        Dim child = AddCategory(site, "Drills " & t, parent)
        Assert.Equal(parent, Value("SELECT [ParentCategory] FROM [Catalog].[Category] WHERE [ID] = @p0", child))
        ' The tree shows it; choosing it opens its page, which lists the sub-category.
        site.Get("admin/root.aspx")
        ' Finds the tree node by its link text: the name followed by the product count in
        ' brackets, here (0). It captures the TreeView's postback target and the node argument to
        ' post back.
        Dim node = Regex.Match(WebUtility.HtmlDecode(site.Html), "__doPostBack\('([^']*\$TreeView1)','([^']*)'\)""[^>]*>Tools " & t & " \(0\)")
        site.Post(Fields("__EVENTARGUMENT", node.Groups(2).Value), eventTarget:=node.Groups(1).Value)
        Assert.Contains("CategoryID=" & parent, site.Url.Query)
        Assert.Contains("Drills " & t & " (0)", site.Html)
        ' Rename and disable.
        site.Get("admin/m_Category.aspx?ID=" & child)
        ' Only txtName is posted, so the Enabled box arrives unticked. That is why the following
        ' asserts expect the new name and a disabled category.
        site.Post(Fields("txtName", "Saws " & t), "btnUpdate")
        Assert.Equal("Saws " & t, Value("SELECT [Name] FROM [Catalog].[Category] WHERE [ID] = @p0", child))
        Assert.Equal("False", Value("SELECT [Enabled] FROM [Catalog].[Category] WHERE [ID] = @p0", child))
        ' Sort order: the sub-categories of the parent chosen, edited in the list.
        site.Get("admin/m_CategorySortOrder.aspx")
        ' Posting with the drop-down as event target imitates its automatic postback, which lists
        ' the sub-categories of the chosen parent.
        site.Post(Fields("cboOtherProduct", parent), eventTarget:="cboOtherProduct")
        Assert.Contains("Saws " & t, site.Html)
        ' Edit$0 puts the first row in edit mode. The next click finds that row's update link by
        ' its nested generated control names and an empty argument prefix, and posts the new sort
        ' order with it.
        Click(site, "GridView2", "Edit$0")
        Click(site, "GridView2\$ctl[0-9]+\$ctl[0-9]+", "", Fields("txtSortOrder", "9"))
        Assert.Equal("9", Value("SELECT [CategorySortOrder] FROM [Catalog].[Category] WHERE [ID] = @p0", child))
        ' Deleting the parent deletes its sub-category and returns to the tree.
        DeleteCategory(site, parent)
        Assert.EndsWith("root.aspx", site.Url.AbsolutePath)
        Assert.Equal("0", Value("SELECT COUNT([ID2]) FROM [Catalog].[Category] WHERE [ID] = @p0 OR [ID] = @p1", parent, child))
        Assert.DoesNotContain("Tools " & t, site.Html)
    End Sub

    <Fact>
    Public Sub CategoryWithoutNameOrWithAnExistingNameIsNotAdded()
        Dim site = New Site().SignIn()
        Dim t = Db.Unique()
        ' The count is taken before the empty-name attempt so the refused insert can be shown to
        ' add no row.
        Dim count = Value("SELECT COUNT([ID2]) FROM [Catalog].[Category]")
        site.Get("admin/m_Category.aspx")
        site.Post(Fields(), "btnNew")
        site.Post(Fields("txtName", ""), "btnInsert")
        Assert.Contains(">No name<", site.Html)
        Assert.Equal(count, Value("SELECT COUNT([ID2]) FROM [Catalog].[Category]"))
        Dim id = AddCategory(site, "Garden " & t)
        ' The same name again, under the new category, is refused, leaving one row. AddCategory
        ' still returns the first row's ID, since it looks the row up by that name.
        AddCategory(site, "Garden " & t, id)
        Assert.Equal("1", Value("SELECT COUNT([ID2]) FROM [Catalog].[Category] WHERE [Name] = @p0", "Garden " & t))
        DeleteCategory(site, id)
    End Sub

    <Fact>
    Public Sub ProductAddWithPriceAndPhotoEditEnableAndDelete()
        Dim site = New Site().SignIn()
        Dim t = Db.Unique()
        Dim category = AddCategory(site, "Lamps " & t)
        Dim product = AddProduct(site, category, "Desk lamp " & t, "150")
        Assert.Matches("^IDP[0-9]{7}$", product)
        Assert.Contains("cmd=show_success", site.Url.Query)
        ' OfferListID 6 is the price list where the entered price is expected.
        Assert.Equal(150D, CDec(Db.Scalar("SELECT [Price] FROM [Catalog].[Offer] WHERE [ProductID] = @p0 AND [OfferListID] = 6", product)))
        Assert.Equal("1", Value("SELECT [Products_Count] FROM [Catalog].[Category] WHERE [ID] = @p0", category))
        ' Edit: name, price, description, special offer; the unticked Active box disables it.
        site.Get("admin/m_Product.aspx?ProductID=" & product)
        Assert.Contains("cmd=show_main", site.Url.Query)
        Assert.Contains("Desk lamp " & t, site.Html)
        site.Post(Fields("cboCategory", category, "txtName", "Floor lamp " & t, "txtPrice", "175", "FKDescription", "<p>Tall</p>", "chkSpecOffer", "on"), "btnAdd_Edit")
        Assert.Contains("cmd=show_saveSuccess", site.Url.Query)
        Assert.Equal("Floor lamp " & t, Value("SELECT [Name] FROM [Catalog].[Product] WHERE [ID] = @p0", product))
        Assert.Equal("<p>Tall</p>", Value("SELECT [Description] FROM [Catalog].[Product] WHERE [ID] = @p0", product))
        Assert.Equal("False", Value("SELECT [Enabled] FROM [Catalog].[Product] WHERE [ID] = @p0", product))
        Assert.Equal(175D, CDec(Db.Scalar("SELECT [Price] FROM [Catalog].[Offer] WHERE [ProductID] = @p0 AND [OfferListID] = 6", product)))
        Assert.Equal("1", Value("SELECT COUNT([ID]) FROM [Catalog].[SpecialOffer] WHERE [ProductID] = @p0", product))
        ' A photo, uploaded and resized into the sizes web.config gives; the first one becomes the main photo.
        site.Get("admin/m_Product.aspx?ProductID=" & product & "&cmd=show_images")
        site.PostFile(Fields(), "FileUpload3", "lamp.png", Convert.FromBase64String(Png), "btnAddImage")
        Dim photo = Value("SELECT [ProductPhotoID] FROM [Catalog].[ProductPhoto] WHERE [ProductID] = @p0", product)
        ' The product's main photo is the small size of the first uploaded photo, named after its
        ' ProductPhotoID.
        Assert.Equal(photo & "_small.jpg", Value("SELECT [Photo] FROM [Catalog].[Product] WHERE [ID] = @p0", product))
        Assert.Contains(photo & "_xsmall.jpg", site.Html)
        Using web As New HttpClient()
            ' Each size is paired with the width and height expected for it. The big one keeps the
            ' 40 x 20 size of the upload.
            For Each size In {("big", 40, 20), ("middle", 300, 300), ("small", 150, 150), ("xsmall", 60, 60)}
                Dim png = web.GetByteArrayAsync(Site.Root & "products_pictures/" & photo & "_" & size.Item1 & ".jpg").Result
                ' Width and height are read big-endian from the PNG IHDR header, where the width
                ' is in bytes 16 to 19 and the height in 20 to 23. Only the low two bytes of each
                ' are used. For 300 those bytes are 1 and 44, and 1 * 256 + 44 = 300. The check
                ' reads the files as PNG data despite their .jpg names.
                Assert.Equal((size.Item2, size.Item3), (png(18) * 256 + png(19), png(22) * 256 + png(23)))
            Next
        End Using
        ' The admin's product page shows it with its middle picture, and links its category's sub-categories.
        Dim shades = AddCategory(site, "Shades " & t, category)
        site.Get("admin/Details.aspx?ProductID=" & product)
        Assert.Contains("Floor lamp " & t, site.Html)
        Assert.Contains("catalog.aspx?CategoryID=" & shades & "'>Shades " & t & " (0)", site.Html)
        Assert.Contains("products_pictures/" & photo & "_middle.jpg", site.Html)
        ' Enable it again, then delete it: the row, its price and its picture files go.
        site.Get("admin/m_Product.aspx?ProductID=" & product & "&cmd=show_main")
        site.Post(Fields("cboCategory", category, "chkEnabled", "on"), "btnAdd_Edit")
        Assert.Equal("True", Value("SELECT [Enabled] FROM [Catalog].[Product] WHERE [ID] = @p0", product))
        site.Get("admin/Details.aspx?ProductID=" & product)
        Click(site, "lnkDeleteProduct")
        Assert.Contains("CategoryID=" & category, site.Url.Query)
        Assert.Equal("0", Value("SELECT COUNT([ID2]) FROM [Catalog].[Product] WHERE [ID] = @p0", product))
        Assert.Equal("0", Value("SELECT COUNT([ID]) FROM [Catalog].[Offer] WHERE [ProductID] = @p0", product))
        ' Only the big file is checked on disk, under the web folder in Db.Folder.
        Assert.False(IO.File.Exists(IO.Path.Combine(Db.Folder, "web", "products_pictures", photo & "_big.jpg")))
        DeleteCategory(site, category)
    End Sub

    <Fact>
    Public Sub ProductPropertiesRelatedProductAndPriceListPrice()
        Dim site = New Site().SignIn()
        Dim t = Db.Unique()
        Dim category = AddCategory(site, "Chairs " & t)
        Dim product = AddProduct(site, category, "Office chair " & t, "90")
        Dim other = AddProduct(site, category, "Stool " & t, "20")
        ' A value of a listed property, then one under a name already listed: the list gets no second entry.
        site.Get("admin/m_Product.aspx?ProductID=" & product & "&cmd=show_properties")
        ' The existing property Colour is chosen by its ID, looked up by name, so the data must
        ' already list a property named Colour.
        site.Post(Fields("cboPropertyName", Value("SELECT [ID] FROM [Catalog].[Property] WHERE [Name] = N'Colour'"), "txtPropertyValue", "Blue"), "btnInsertNewExistProperty")
        ' The property count is taken after the first value. The next post, under the already
        ' listed name Memory, can then be shown to add no property while the product gets its
        ' second value.
        Dim properties = Value("SELECT COUNT([ID]) FROM [Catalog].[Property]")
        site.Post(Fields("txtNewPropertyName", "Memory", "txtNewPropertyValue", "none"), "btnOtherProductsAddNew")
        Assert.Equal(properties, Value("SELECT COUNT([ID]) FROM [Catalog].[Property]"))
        Assert.Equal("2", Value("SELECT COUNT([ID]) FROM [Catalog].[ProductProperty] WHERE [ProductID] = @p0", product))
        Assert.Contains(">none<", site.Html)
        site.Post(Fields("txtNewPropertyName", "", "txtNewPropertyValue", "x"), "btnOtherProductsAddNew")
        Assert.Contains("Property without name", site.Html)
        ' A related product, chosen by its category.
        site.Get("admin/m_Product.aspx?ProductID=" & product & "&cmd=show_products")
        ' The drop-down's automatic postback fills cboProduct with that category's products, so
        ' other can be chosen in the next post.
        site.Post(Fields("cboOtherProduct", category), eventTarget:="cboOtherProduct")
        site.Post(Fields("cboOtherProduct", category, "cboProduct", other), "btnOtherProductAdd")
        Assert.Equal(other, Value("SELECT [LinkedProductID] FROM [Catalog].[RelatedProduct] WHERE [ProductID] = @p0", product))
        Assert.Contains("Stool " & t, site.Html)
        ' The price in the price list, changed; an empty price and one that is no number are refused.
        site.Get("admin/m_Product.aspx?ProductID=" & product & "&cmd=show_price")
        Assert.Contains("Retail", site.Html)
        Click(site, "GridView1", "Select$0")
        Click(site, "DetailsView1", "Edit$0")
        ' The price box's generated name, DetailsView1$ctl0 followed by one digit, is found
        ' through its title attribute, because the posted field must use that exact name.
        Dim price = Regex.Match(site.Html, "name=""(DetailsView1\$ctl0[0-9])"" title=""Price""").Groups(1).Value
        Click(site, "DetailsView1\$ctl[0-9]+", "", Fields(price, ""))
        Assert.Contains("Product without price", site.Html)
        Click(site, "DetailsView1\$ctl[0-9]+", "", Fields(price, "ninety"))
        Assert.Contains("Sort value is incorrect", site.Html)
        ' Both refused posts must leave the price at the 90 the product was added with.
        Assert.Equal(90D, CDec(Db.Scalar("SELECT [Price] FROM [Catalog].[Offer] WHERE [ProductID] = @p0 AND [OfferListID] = 6", product)))
        Click(site, "DetailsView1\$ctl[0-9]+", "", Fields(price, "95"))
        Assert.Equal(95D, CDec(Db.Scalar("SELECT [Price] FROM [Catalog].[Offer] WHERE [ProductID] = @p0 AND [OfferListID] = 6", product)))
        ' The admin's product page shows the property values and the related product.
        site.Get("admin/Details.aspx?ProductID=" & product)
        Assert.Contains("Blue", site.Html)
        Assert.Contains("Stool " & t, site.Html)
        DeleteCategory(site, category)
        Assert.Equal("0", Value("SELECT COUNT([ID2]) FROM [Catalog].[Product] WHERE [ID] = @p0 OR [ID] = @p1", product, other))
    End Sub

    <Fact>
    Public Sub PropertyListAddRenameDeleteAndEmptyNameRefused()
        Dim site = New Site().SignIn()
        Dim t = Db.Unique()
        site.Get("admin/Properties.aspx")
        Click(site, "LinkButton1")
        Click(site, "DetailsView2\$ctl[0-9]+", "", Fields("txtName", ""))
        Assert.Contains("Укажите название списка", site.Html)
        Click(site, "DetailsView2\$ctl[0-9]+", "", Fields("txtName", "Material " & t))
        Dim id = Value("SELECT [ID] FROM [Catalog].[Property] WHERE [Name] = @p0", "Material " & t)
        Assert.NotEmpty(id)
        ' after makes the search start at the new list's name. The first Select link found is the
        ' one that follows it in the markup, which is taken to be that row's link.
        Click(site, "GridView1", "Select$", after:="Material " & t)
        Click(site, "DetailsView2\$ctl[0-9]+", "", Fields("txtName", "Fabric " & t))
        Assert.Equal("Fabric " & t, Value("SELECT [Name] FROM [Catalog].[Property] WHERE [ID] = @p0", id))
        ' In the same way, the delete link taken is the first one after the renamed list's name.
        Click(site, "GridView1\$[^']*lnkDelete", "", after:="Fabric " & t)
        Assert.Equal("0", Value("SELECT COUNT([ID]) FROM [Catalog].[Property] WHERE [ID] = @p0", id))
        Assert.DoesNotContain("Fabric " & t, site.Html)
    End Sub

    <Fact>
    Public Sub ProductWithoutNameAndProductsPastTheTrialLimitAreRefused()
        Dim site = New Site().SignIn()
        Dim t = Db.Unique()
        Dim category = AddCategory(site, "Trial " & t)
        site.Get("admin/m_Product.aspx?CategoryID=" & category)
        site.Post(Fields("cboCategory", category, "txtName", "", "txtPrice", "10"), "btnAdd_Edit")
        Assert.Contains("No product name", site.Html)
        Assert.Equal("0", Value("SELECT COUNT([ID2]) FROM [Catalog].[Product] WHERE [ParentCategory] = @p0", category))
        ' Products go in while LanvoLin.TrialLimit's count allows them; the next one is refused with its message.
        For i = 1 To 12
            ' Counts the products added after the date in the query, across all categories. The
            ' loop adds products until that count passes 10. Starting from 8, the first three
            ' passes add one each (count 9, 10, 11) and the fourth exits. At most 12 passes run,
            ' and none run when the count is already over 10.
            If CInt(Value("SELECT COUNT([ID]) FROM [Catalog].[Product] WHERE ([DateAdded] > '2009-05-01')")) > 10 Then Exit For
            Assert.StartsWith("IDP", AddProduct(site, category, "Trial item " & i & " " & t, "10"))
        Next
        ' A refused product leaves no row, so the lookup in AddProduct gives an empty string.
        Assert.Equal("", AddProduct(site, category, "Trial item over " & t, "10"))
        Assert.Contains("Приобретите полную версию", site.Html)
        DeleteCategory(site, category)
        Assert.Equal("0", Value("SELECT COUNT([ID2]) FROM [Catalog].[Product] WHERE [ParentCategory] = @p0", category))
    End Sub
End Class
