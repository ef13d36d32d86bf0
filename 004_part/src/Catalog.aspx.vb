' Shows one catalog category and the products in it and in every category below it. Page_Load
' first asks a stored procedure whether the CategoryID query value exists and redirects home if it
' does not. On the first load, PopulateNodes walks the category table to collect all descendant
' IDs into subIDs, and the page saves that list in ViewState. BindProducts then counts and pages
' the enabled products in those categories, prices each one from the session's offer list, group
' discount and currency, and binds them to the DataList. DisplayDescriptionAndSubCategories fills
' a panel with the description and links to non-empty direct subcategories, the master page's
' currency event reruns this pipeline, and item commands put a product in the session basket and
' go to the cart.
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls

Partial Class Catalog
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Holds the products for the current page only; BindProducts empties and refills it, and its
    ''' DefaultView is what the DataList binds to.
    ''' </summary>
    Private dtProducts As Products.ProductDataTable = New Products.ProductDataTable()
    ''' <summary>
    ''' Starts empty on every request. PopulateNodes fills it with descendant category IDs, the
    ''' requested category is appended, and the list is copied into ViewState so paging postbacks
    ''' reuse it without walking the tree again.
    ''' </summary>
    Dim subIDs As List(Of String) = New List(Of String)

    ''' <summary>
    ''' InitializeCulture runs before controls load, so the shared helper sets the culture used to
    ''' format numbers and prices for the whole request.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' With Clean True the error label is hidden and emptied; with False it is only hidden, so text
    ''' already gathered is kept.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' The item command handlers call this to decide whether to redirect to the cart: they go only
    ''' when no error is showing.
    ''' </summary>
    Private Function msgErr() As Boolean
        Return lblError.Visible
    End Function
    ''' <summary>
    ''' The text is appended, not replaced, so several errors in one request stack up, each
    ''' HTML-encoded and separated by breaks.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text &= "<br/>" & Server.HtmlEncode(messageText) & "<br/>"
    End Sub

    ''' <summary>
    ''' A Photo value containing "http" is used as an absolute URL. "no_photo.jpg", the value
    ''' BindProducts stores for a null photo, gives an empty string, so no image is shown. Any other
    ''' value is placed under the session image path, for example "a.jpg" with ClientIMGpath "/img/"
    ''' gives src "/img/products_pictures/a.jpg".
    ''' </summary>
    Function renderPicruteTag(ByVal strProductID As String, ByVal strName As String, ByVal strPhoto As String) As String
        Dim strLink As String = ""
        Dim strPhotoTAG As String = ""
        If strPhoto.Contains("http") Then
            strLink = "<a class = ""Link"" href=""Details.aspx?ProductID={0}"" title=""{1}""><img border=""0"" src=""{2}"" /></a>"
            strPhotoTAG = String.Format(strLink, strProductID, strName, strPhoto)
        Else
            If strPhoto = "no_photo.jpg" Then
                strPhotoTAG = ""
            Else
                strLink = "<a class = ""Link"" href=""Details.aspx?ProductID={0}"" title=""{1}""><img border=""0"" src=""" & Session("ClientIMGpath") & "products_pictures/{2}"" /></a>"
                strPhotoTAG = String.Format(strLink, strProductID, strName, strPhoto)
            End If
        End If
        Return strPhotoTAG
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' With a single argument, Response.Redirect ends the response, so nothing below runs when
        ' CategoryID is missing.
        If Request("CategoryID") = Nothing Then
            Response.Redirect("default.aspx")
        End If

        ' This connection only serves the existence check and is closed before the page is built;
        ' every later step opens its own connection.
        Dim connection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            connection.Open()
            Dim command As New SqlCommand()
            With command
                .Connection = connection
                .CommandText = "[Catalog].[sp_GetCOUNTCategoryByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CategoryID", Request("CategoryID"))
                ' CInt of Nothing is 0, so a procedure that returns no row is handled the same way
                ' as a count of 0 and also sends the visitor home.
                Dim eachView As Integer = CInt(.ExecuteScalar())
                If eachView = 0 Then
                    ' The connection is closed here because the redirect stops execution before
                    ' the Close below is reached.
                    connection.Close()
                    Response.Redirect("default.aspx")
                End If
            End With
            connection.Close()
            ' First load only. Paging starts at row 1 with the total unknown. PopulateNodes clears
            ' subIDs, so the requested category has to be added after it, and the list has to be
            ' in ViewState before BindProducts, which reads it from there.
            If Not IsPostBack Then


                ViewState.Add("CurrenctProductNumber", 1)
                ViewState.Add("TotalProductsInCategory", 0)
                Me.PopulateNodes()

                subIDs.Add(Request("CategoryID"))
                ViewState.Add("subIDs", subIDs)

                Me.BindProducts()


            End If
            ' Navigation and the description panel are rebuilt on every request, postbacks
            ' included, because controls added in code are not recreated from ViewState.
            SiteNavigation1.BuildNavigation(Request("CategoryID"))
            DisplayDescriptionAndSubCategories()


        Catch ex As Exception
            connection.Close()
            ' Errors are written to the error label with the step's name instead of being thrown,
            ' so the page still renders.
            msgErr(ex.Message & " atload")
        End Try

        ' The page object is new on every request, so the handler for the master page's currency
        ' event has to be attached again each time.
        AddHandler Master.CurrencyChanged, AddressOf OnCurrencyChanged
    End Sub


    ''' <summary>
    ''' Rebuilds the category list, replaces the ViewState copy (StateBag.Add overwrites an existing
    ''' key) and rebinds, so prices show in the new currency. CurrenctProductNumber is not reset, so
    ''' the visitor stays on the same page of results.
    ''' </summary>
    Private Sub OnCurrencyChanged(sender As Object, e As EventArgs)

        Me.PopulateNodes()
        subIDs.Add(Request("CategoryID"))
        ViewState.Add("subIDs", subIDs)
        Me.BindProducts()
        SiteNavigation1.BuildNavigation(Request("CategoryID"))
        DisplayDescriptionAndSubCategories()
    End Sub

    Private Sub DisplayDescriptionAndSubCategories()


        ' This can run twice in one request (on load and after a currency change), so the panel is
        ' emptied first or its labels would appear twice.
        pnlNavi.Controls.Clear()
        Dim description As String = ""
        Dim subCategoryExist As Boolean = False

        Dim connectionN As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try

            connectionN.Open()
            Dim command As New SqlCommand()
            With command
                .Connection = connectionN
                .CommandText = "[Catalog].[sp_GetCategory]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CategoryID", Request("CategoryID"))
                Dim rdn = .ExecuteReader()
                ' The result of Read is not checked; the method relies on Page_Load having already
                ' confirmed that the category exists.
                rdn.Read()

                ' Checking the type name catches DBNull. A null description adds no label and
                ' leaves description empty, which later decides how much spacing is added.
                If rdn("Description").GetType().Name = "DBNull" Then
                Else
                    Dim lbl As New Label()
                    lbl.Text = rdn("Description")
                    lbl.CssClass = "CatalogCategoryDesctiption"

                    pnlNavi.Controls.Add(lbl)
                    description = lbl.Text
                End If

                If rdn("Picture").GetType().Name = "DBNull" Then
                    ' The string "none" marks a category without a picture. Otherwise the path is
                    ' built the same way renderPicruteTag builds relative product images.
                    ViewState.Add("CategoryPicture", "none")
                Else
                    ViewState.Add("CategoryPicture", "" & Session("ClientIMGpath") & "products_pictures/" & rdn("Picture"))
                End If
                Me.Page.Title = Session("ShopName") & " - " & rdn("Name")


                lblPageName.Text = rdn("Name")
                ' The reader must be closed before this connection can run the next command,
                ' because a connection without MARS allows only one open reader.
                rdn.Close()


                Dim myCommand As New SqlCommand()
                With myCommand
                    .Connection = connectionN
                    .CommandText = "[Catalog].[sp_GetSubCategories]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@CategoryID", Request("CategoryID"))
                    ' categoriescounter is the number of subcategories that have products, found
                    ' in the first pass. counter is the position of the current link among them in
                    ' the second pass.
                    Dim categoriescounter As Integer = 0
                    Dim counter As Integer = 0


                    ' The first pass runs the same procedure only to count non-empty
                    ' subcategories, so the second pass knows which link is the last one and can
                    ' end it with a break instead of a separator.
                    Dim myDataReaderCount As SqlDataReader = .ExecuteReader
                    While myDataReaderCount.Read()
                        If myDataReaderCount("Products_Count") <> 0 Then
                            categoriescounter += 1

                        End If
                    End While
                    myDataReaderCount.Close()

                    Dim myDataReader As SqlDataReader = .ExecuteReader


                    While myDataReader.Read()
                        ' This is set for any subcategory row, even one with no products, so a
                        ' category whose children are all empty does not get the extra spacing
                        ' added at the end.
                        subCategoryExist = True


                        Dim CategoryProductCount As Integer

                        Dim countIsUnavailable As Boolean = True

                        countIsUnavailable = True

                        ' Subcategories with zero products get no link.
                        If myDataReader("Products_Count") = 0 Then
                            countIsUnavailable = True

                        Else
                            countIsUnavailable = False
                            CategoryProductCount = CInt(myDataReader("Products_Count"))
                        End If


                        If countIsUnavailable = False Then


                            counter += 1
                            Dim l As New Label

                            ' Before the first link a spacer is added: one break when there is no
                            ' description, two when a description is above.
                            If counter = 1 Then

                                Dim lab As New Label

                                If description = "" Then
                                    lab.Text += "<br />"
                                Else
                                    lab.Text += "<br /><br />"
                                End If

                                pnlNavi.Controls.Add(lab)

                            End If


                            l.Text &= "<a class = 'Link' href='catalog.aspx?CategoryID=" & myDataReader("ID") & "'>"
                            l.Text &= myDataReader("Name") & " (" & CategoryProductCount & ")"
                            l.Text += "</a>"
                            ' Example with three non-empty subcategories: links 1 and 2 satisfy 3
                            ' > counter and are followed by " / ", and link 3 is followed by a
                            ' break. counter is always at least 1 at this point.
                            If (counter > 0 And categoriescounter > counter) Then
                                l.Text += "<font style='color:Black;'> / </font>"

                            Else
                                l.Text += "<br />"
                            End If

                            l.Text += ""

                            pnlNavi.Controls.Add(l)
                        End If

                    End While


                    myDataReader.Close()
                End With

                ' A description with no subcategory rows at all still gets two breaks after it,
                ' matching the spacing that follows a list of links.
                If description <> "" And subCategoryExist = False Then
                    Dim lab As New Label

                    lab.Text += "<br /><br />"

                    pnlNavi.Controls.Add(lab)
                End If

            End With


        Catch ex As Exception
            msgErr(ex.Message & " at DisplayDescriptionAndSubCategories")

        Finally
            ' Runs whether or not an error occurred.
            connectionN.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Takes the rows whose ParentCategory is the requested ID and recurses through AddReplies, so
    ''' subIDs ends up with every descendant in depth-first order, each child followed by its own
    ''' subtree. The requested category itself is not included.
    ''' </summary>
    Public Sub PopulateNodes()
        subIDs.Clear()
        ' The whole category table is loaded once, and every level of the walk filters this same
        ' in-memory table.
        Dim dt As DataTable = GetTreeViewData()
        Dim dv As DataView = GetThreads(dt)
        For Each rowView As DataRowView In dv
            Dim node As New TreeNode()
            node.Text = (rowView("Name").ToString + " (") & rowView("Products_Count") & ")"
            node.Value = rowView("ID").ToString

            ' The ID object is converted to String when it is added to the list.
            subIDs.Add(rowView("ID"))

            AddReplies(dt, node)

        Next
    End Sub

    Public Function GetTreeViewData() As DataTable
        Dim reader As New System.Configuration.AppSettingsReader
        Dim con As New System.Data.SqlClient.SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        ' SqlDataAdapter.Fill opens the closed connection and closes it again, so no explicit Open
        ' or Close is needed here.
        Dim da As New SqlDataAdapter("SELECT * FROM Catalog.Category ORDER BY CategorySortOrder", con)
        Dim dt As New DataTable()
        da.Fill(dt)
        Return dt
    End Function


    Public Function GetThreads(ByVal discuss As DataTable) As DataView
        Dim dv As New DataView(discuss)
        ' Keeps only direct children of the requested category. Single quotes are doubled to fit
        ' the filter-expression literal; for example ID 5 gives ParentCategory='5'.
        dv.RowFilter = "ParentCategory='" & Replace(Request("CategoryID"), "'", "''") & "'"
        Return dv

    End Function

    ''' <summary>
    ''' Recursion stops at categories that have no children; the ParentCategory links in the data
    ''' must not form a loop, or this would never return.
    ''' </summary>
    Public Sub AddReplies(ByVal messages As DataTable, ByVal node As TreeNode)
        Dim dv As DataView = GetReplies(messages, node.Value)
        For Each rowView As DataRowView In dv

            Dim replyNode As New TreeNode()
            replyNode.Text = (rowView("Name").ToString & " (") & rowView("Products_Count") & ")"
            replyNode.Value = rowView("ID").ToString

            subIDs.Add(rowView("ID"))

            node.ChildNodes.Add(replyNode)

            AddReplies(messages, replyNode)

        Next

    End Sub

    Public Function GetReplies(ByVal messages As DataTable, ByVal messageID As String) As DataView
        Dim dv As New DataView(messages)
        ' Same child filter as GetThreads, but for any ID. The IDs passed in come from the
        ' category table itself.
        dv.RowFilter = "ParentCategory='" & messageID & "'"
        Return dv

    End Function

    Private Sub BindProducts()
        Dim myConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try

            ' Emptied first because this can run twice in one request, on load and after a
            ' currency change.
            dtProducts.Rows.Clear()

            myConnection.Open()
            '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////
            ' В этом кусочке мы определяем сколько всего товаров будет в данной категории.
            ' По сути это количество всего товаров попадающих в subIDs
            Dim myCommand As New SqlCommand()
            With myCommand
                .Connection = myConnection
                .CommandText = "SELECT COUNT(ID) FROM [Catalog].[Product]"
                ' Example with subIDs "3" and "7": the text becomes SELECT COUNT(ID) FROM
                ' [Catalog].[Product] WHERE ( (ParentCategory = @ParentCategory0) or
                ' (ParentCategory = @ParentCategory1)) AND Enabled = '1'.
                If ViewState("subIDs").Count > 0 Then .CommandText &= " WHERE ("
                Dim t As Integer = 0

                ' Each category ID is sent as its own numbered parameter, not written into the SQL
                ' text.
                For Each s As String In ViewState("subIDs")

                    .CommandText += " (ParentCategory = @ParentCategory" & t & ")"
                    .Parameters.AddWithValue("@ParentCategory" & t, s)
                    t += 1
                    If t < ViewState("subIDs").Count Then

                        .CommandText += " or"
                    End If

                Next
                .CommandText += ") AND Enabled = '1'"

                ' The stored total drives the pager below and the Next and Previous handlers.
                ViewState("TotalProductsInCategory") = .ExecuteScalar()
            End With
            '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////
            ' А здесь выводим как раз ту часть товаров которая попадает на данную страницу
            myCommand.CommandText = "WITH dt AS (SELECT Row_Number() OVER (ORDER BY [SortOrder]) AS RowNum, " & _
                                    "[ID], [Name], [Photo], [BriefDescription], [Discount], [Ratio], " & _
                                    "[ShippingPrice], [Size], [Weight], [ShowRatio], [EnabledRatio], [SortOrder] " & _
                                    "FROM [Catalog].[Product] WHERE Enabled = 1"

            ' The parameters from the count query are still on the command, so this loop only
            ' writes the same numbered names in the same order; both loops must keep the same
            ' numbering.
            If ViewState("subIDs").Count > 0 Then myCommand.CommandText &= " and ("

            Dim counter As Integer = 0
            For Each S As String In ViewState("subIDs")
                myCommand.CommandText += " (ParentCategory = @ParentCategory" & counter & ")"
                counter += 1
                If counter < ViewState("subIDs").Count Then myCommand.CommandText += " or"
            Next
            ' The first parenthesis closes the OR group and the second closes the WITH dt
            ' definition.
            myCommand.CommandText &= "))"
            ' Rows are numbered by SortOrder, and one page is cut out of that numbering. Example:
            ' CurrenctProductNumber 11 and ProductsPerPage 10 give RowNum BETWEEN 11 and 20.
            myCommand.CommandText &= "SELECT * FROM dt WHERE RowNum BETWEEN " & ViewState("CurrenctProductNumber") & " and " & ViewState("CurrenctProductNumber") + Session("ProductsPerPage") - 1
            '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////
            ' Читаем значения каждого импортируемого товара
            Dim myDataReader As SqlDataReader = myCommand.ExecuteReader
            While myDataReader.Read()
                Dim dR As Products.ProductRow
                dR = dtProducts.NewProductRow()

                dR.ProductID = myDataReader("ID")
                dR.Name = myDataReader("Name")
                dR.RowNum = myDataReader("RowNum")
                If myDataReader("BriefDescription").GetType().Name = "DBNull" Then
                    dR.BriefDescription = ""
                Else
                    dR.BriefDescription = myDataReader("BriefDescription")
                End If



                ' A null photo becomes "no_photo.jpg", which renderPicruteTag turns into no image
                ' at all.
                If myDataReader("Photo").GetType().Name = "DBNull" Then
                    dR.Photo = "no_photo.jpg"
                Else
                    dR.Photo = myDataReader("Photo")
                End If

                If myDataReader("Discount").GetType().Name = "DBNull" Then
                    dR.Discount = 0
                Else
                    dR.Discount = myDataReader("Discount")
                End If

                If myDataReader("ShippingPrice").GetType().Name = "DBNull" Then
                    dR.ShippingPrice = 0
                Else
                    dR.ShippingPrice = myDataReader("ShippingPrice")
                End If

                If myDataReader("Size").GetType().Name = "DBNull" Then
                    dR.Size = ""
                Else
                    dR.Size = myDataReader("Size")
                End If

                If myDataReader("Weight").GetType().Name = "DBNull" Then
                    dR.Weight = 0
                Else
                    dR.Weight = myDataReader("Weight")
                End If

                ' Amount, Price and Unit are filled by the pricing loop below; Currency and
                ' SortOrder keep these defaults.
                dR.Amount = 0
                dR.Price = 0
                dR.Unit = ""
                dR.Currency = ""
                dR.Ratio = myDataReader("Ratio")
                dR.SortOrder = 0
                If myDataReader("ShowRatio") IsNot DBNull.Value Then
                    dR.ShowRatio =
                       myDataReader("ShowRatio")
                Else
                    dR.ShowRatio = False
                End If
                If myDataReader("EnabledRatio") IsNot DBNull.Value Then
                    dR.EnabledRatio =
                       myDataReader("EnabledRatio")
                Else
                    dR.EnabledRatio = False
                End If


                dtProducts.Rows.Add(dR)
            End While
            myDataReader.Close()

            '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////
            'Тут идет подсчет цен
            Dim anotherConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            anotherConnection.Open()
            Try
            ' Each product on the page costs two more round trips: an offer lookup and a
            ' special-offer check.
            For Each row As Products.ProductRow In dtProducts

                Dim myCommand1 As New SqlCommand()
                With myCommand1
                    .Connection = anotherConnection
                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ProductID", row("ProductID"))
                    .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))
                    Dim myDataReader1 As SqlDataReader = .ExecuteReader

                    Dim currencyValue As Decimal
                    ' If the offer procedure returns several rows, the last one wins; if it
                    ' returns none, Price stays 0.
                    While myDataReader1.Read()
                        row.Amount = myDataReader1("Amount")
                        If CType(myDataReader1("Currency"), String).Trim = Session("CurrentCurrency") Then
                            ' The group discount is a percentage of the offer price. Example:
                            ' price 200 and GroupDiscount 5 give 200 - 2 * 5 = 190.
                            row.Price = CType(myDataReader1("Price"), Decimal) - (CType(myDataReader1("Price"), Decimal) / 100) * Session("GroupDiscount")
                        Else
                            For Each curr As Currency.CurrencyRow In Session("Currency")
                                If curr.CurrencyISO3 = Session("CurrentCurrency") Then currencyValue = curr.CurrencyValue
                            Next
                            ' Otherwise the discounted price is divided by the CurrencyValue found
                            ' for the session's current currency, for example 190 / 2.5 = 76. If
                            ' no currency row matches, currencyValue is 0, the Decimal division
                            ' throws, and the outer Catch reports it.
                            row.Price = (CType(myDataReader1("Price"), Decimal) - (CType(myDataReader1("Price"), Decimal) / 100) * Session("GroupDiscount")) / currencyValue

                        End If
                        If Not myDataReader1("Unit") Is DBNull.Value Then
                            row.Unit = CType(myDataReader1("Unit"), String)
                        Else
                            row.Unit = ""
                        End If

                    End While
                    myDataReader1.Close()
                    .CommandText = "[Catalog].[sp_IsSpecialOffer]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", row("ProductID"))
                    ' Any nonzero result marks the product as a special offer.
                    If .ExecuteScalar() = 0 Then
                        row.IsSpecialOffer = False
                    Else
                        row.IsSpecialOffer = True
                    End If
                End With
            Next

            Finally
                anotherConnection.Close()
            End Try
            '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////

            dtProducts.DefaultView.Sort = ViewState("SortBy")

            ' The view carries the Sort taken from ViewState SortBy, which is empty when it has
            ' never been set, so rows then keep the order of the query.
            DataListProducts.DataSource = dtProducts.DefaultView
            DataListProducts.DataBind()

            ' The pager appears only when the total is larger than one page. Example: total 25,
            ' page size 10, start 11 shows "11-20" with both buttons.
            If ViewState("TotalProductsInCategory") > Session("ProductsPerPage") Then
                tblButtomNavigation.Visible = True
                lblProductsCount.Text = ViewState("CurrenctProductNumber") & "-" & ViewState("CurrenctProductNumber") +
                                        Session("ProductsPerPage") - 1 & " из " & ViewState("TotalProductsInCategory") & " объектов"

                If ViewState("CurrenctProductNumber") <= 1 Then
                    llbPrevious.Visible = 0
                Else
                    llbPrevious.Visible = 1
                End If

                ' Example: start 21 gives 21 + 10 = 31, which is more than 25, so Next is hidden
                ' and the label becomes "21-25".
                If ViewState("CurrenctProductNumber") + Session("ProductsPerPage") > ViewState("TotalProductsInCategory") Then
                    llbNext.Visible = 0
                    lblProductsCount.Text = ViewState("CurrenctProductNumber") & "-" & ViewState("TotalProductsInCategory") & " из " & ViewState("TotalProductsInCategory") & " объектов"
                Else
                    llbNext.Visible = 1
                End If
            Else
                tblButtomNavigation.Visible = False
            End If

        Catch ex As Exception
            msgErr(ex.Message & " at BindProducts")
        Finally
            myConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Both branches add one unit of the product to the session basket, refresh the master page's
    ''' basket and redirect to the cart. They differ in the control type the product ID comes from
    ''' and in the return URL they store.
    ''' </summary>
    Protected Sub DataListProducts_ItemCommand(ByVal source As Object, ByVal e As DataListCommandEventArgs) Handles DataListProducts.ItemCommand
        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////
        'Добавление товара
        If e.CommandName = "AddItemImage" Then
            Dim myConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try
                lblError.Visible = False
                ' Session("Basket") must already hold a BasketDataTable; the new row is built from
                ' it but is added only when the product is not in the basket yet.
                Dim oOrderTable As Basket.BasketDataTable = CType(Session("Basket"), Basket.BasketDataTable)

                Dim oNewRow As Basket.BasketRow = oOrderTable.NewBasketRow()
                oNewRow.Amount = 1
                oNewRow.ProductID = CType(e.CommandSource, ImageButton).CommandArgument
                oNewRow.ProductName = CType(e.Item.FindControl("lblProductName"), Label).Text

                myConnection.Open()
                Dim myCommand As New SqlCommand()
                With myCommand
                    .Connection = myConnection
                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ProductID", oNewRow.ProductID)
                    .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))
                    Dim myDataReader As SqlDataReader = .ExecuteReader
                    myDataReader.Read()
                    ' The group discount and the product's own Discount are both percentages of
                    ' the base offer price. Example: 200 with group 5 and discount 10 gives 200 -
                    ' 10 - 20 = 170. No currency conversion is applied here.
                    oNewRow.Price = myDataReader("Price") - (myDataReader("Price") / 100) * Session("GroupDiscount") - (myDataReader("Price") / 100) * myDataReader("Discount")
                    If myDataReader("Weight") Is DBNull.Value = False Then oNewRow.Weight = myDataReader("Weight") Else oNewRow.Weight = 0

                    If myDataReader("ShippingPrice") Is DBNull.Value = False Then oNewRow.ShippingPrice = myDataReader("ShippingPrice") Else oNewRow.ShippingPrice = 0
                    myDataReader.Close()
                    .CommandText = "[Catalog].[sp_IsSpecialOffer]"
                    .CommandType = CommandType.StoredProcedure
                End With
                myConnection.Close()
                Dim bIsNewItem As Boolean = False
                ' bIsNewItem becomes True when the product is already in the basket. In that case
                ' the amount is increased, and a logged-in customer's temporary order is updated
                ' with the new total.
                For Each objCartItem As Basket.BasketRow In Session("Basket")
                    If objCartItem.ProductID = CType(e.CommandSource, ImageButton).CommandArgument Then
                        objCartItem.Amount += oNewRow.Amount
                        If Not Session("Customer") Is Nothing Then SQLData.UpdateTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, oNewRow.ProductID, objCartItem.Amount)
                        bIsNewItem = True
                        Exit For
                    End If
                Next

                ' A product not yet in the basket is added as a new row and inserted into the
                ' temporary order when a customer is logged in.
                If Not bIsNewItem Then
                    oOrderTable.Rows.Add(oNewRow)
                    If Not Session("Customer") Is Nothing Then SQLData.InsertTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, oNewRow.ProductID, oNewRow.Amount)
                End If

            Catch ex As Exception
                msgErr(ex.Message & " at AddItemImage")
            Finally
                myConnection.Close()
            End Try
            ' The basket display is refreshed even after an error, but the redirect happens only
            ' when no error is showing, so the message stays visible on this page.
            Master.UpdateBasket()
            If msgErr() = False Then
                ' The image button sets the home page as the return URL, while the link button
                ' below stores the current URL.
                Session.Add("UserCameFromURL", "~/Default.aspx")
                Me.Page.Response.Redirect("ShoppingCart.aspx")
            End If
        End If
        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////
        'Добавление товара линкбуттоном

        If e.CommandName = "AddItem" Then
            Dim myConnection As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try
                lblError.Visible = False
                Dim oOrderTable As Basket.BasketDataTable = CType(Session("Basket"), Basket.BasketDataTable)

                Dim oNewRow As Basket.BasketRow = oOrderTable.NewBasketRow()
                oNewRow.Amount = 1
                ' This branch reads the product ID from a LinkButton, so the cast must match the
                ' control that raised the command.
                oNewRow.ProductID = CType(e.CommandSource, LinkButton).CommandArgument
                oNewRow.ProductName = CType(e.Item.FindControl("lblProductName"), Label).Text

                myConnection.Open()
                Dim myCommand As New SqlCommand()
                With myCommand
                    .Connection = myConnection
                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ProductID", oNewRow.ProductID)
                    .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))
                    Dim myDataReader As SqlDataReader = .ExecuteReader
                    myDataReader.Read()
                    oNewRow.Price = myDataReader("Price") - (myDataReader("Price") / 100) * Session("GroupDiscount") - (myDataReader("Price") / 100) * myDataReader("Discount")
                    If myDataReader("Weight") Is DBNull.Value = False Then oNewRow.Weight = myDataReader("Weight") Else oNewRow.Weight = 0
                    If myDataReader("ShippingPrice") Is DBNull.Value = False Then oNewRow.ShippingPrice = myDataReader("ShippingPrice") Else oNewRow.ShippingPrice = 0
                    myDataReader.Close()
                    .CommandText = "[Catalog].[sp_IsSpecialOffer]"
                    .CommandType = CommandType.StoredProcedure
                End With
                myConnection.Close()
                Dim bIsNewItem As Boolean = False
                For Each objCartItem As Basket.BasketRow In Session("Basket")
                    If objCartItem.ProductID = CType(e.CommandSource, LinkButton).CommandArgument Then
                        objCartItem.Amount += oNewRow.Amount
                        If Not Session("Customer") Is Nothing Then SQLData.UpdateTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, oNewRow.ProductID, objCartItem.Amount)
                        bIsNewItem = True
                        Exit For
                    End If
                Next

                If Not bIsNewItem Then
                    oOrderTable.Rows.Add(oNewRow)
                    If Not Session("Customer") Is Nothing Then SQLData.InsertTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, oNewRow.ProductID, oNewRow.Amount)
                End If

            Catch ex As Exception
                msgErr(ex.Message & " at AddItemImage")
            Finally
                myConnection.Close()
            End Try
            Master.UpdateBasket()
            If msgErr() = False Then
                ' The full current URL, query included, is stored so the cart can send the visitor
                ' back to this category and page.
                Session.Add("UserCameFromURL", Page.Request.Url.OriginalString)
                Me.Page.Response.Redirect("ShoppingCart.aspx")
            End If
        End If


    End Sub

    Protected Sub llbNext_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Moves the window forward by one page and rebinds using the subIDs and total kept in
        ' ViewState. Example: 1 becomes 11 with 10 per page.
        ViewState("CurrenctProductNumber") += Session("ProductsPerPage")
        Me.BindProducts()
    End Sub

    Protected Sub llbPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Moves back one page. Previous is hidden on the first page, so these buttons do not move
        ' the start below 1.
        ViewState("CurrenctProductNumber") -= Session("ProductsPerPage")
        Me.BindProducts()
    End Sub

    Protected Sub ThaiRating_Changed(ByVal sender As Object, ByVal e As AjaxControlToolkit.RatingEventArgs)

    End Sub
End Class
