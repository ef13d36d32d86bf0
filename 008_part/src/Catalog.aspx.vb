' Admin page that lists the products of one category and of all the categories below it, one page
' at a time. On the first request, Page_Load checks that the category exists. PopulateNodes then
' walks the category table and collects the descendant IDs into subIDs, which is saved to
' ViewState together with the paging start and the sort key. BindProducts reads those ViewState
' keys to query the products and fill prices from the offer list. The paging and sorting handlers
' only rewrite those keys and rebind, while the description and subcategory links are rebuilt on
' every request.
Imports System.Data.SqlClient
Imports Products
Imports SpecialOffer
Imports System.Collections.Generic
Imports System.Web.UI.WebControls
Imports System.Configuration

Partial Class Admin_Catalog
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' A new page object is created for each request, so these fields start empty every time. Only
    ''' the ID list reaches postbacks, through the copy Page_Load stores in ViewState.
    ''' </summary>
    Dim dtProducts As New ProductDataTable
    ''' <summary>
    ''' Filled by PopulateNodes with the requested category's descendants, then the requested ID
    ''' itself. BindProducts turns each entry into one OR condition.
    ''' </summary>
    Dim subIDs As New List(Of String)
    ''' <summary>
    ''' Accumulates ancestor IDs, nearest parent first, when GetCategoryParentIDs climbs the
    ''' category chain.
    ''' </summary>
    Dim categoryIDs As New List(Of String)

    ''' <summary>
    ''' InitializeCulture runs before the page's controls are created, so culture-dependent
    ''' formatting on this page follows whatever the shared helper sets.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Builds one table cell with a linked thumbnail for a product. Returns an empty string for
    ''' "no_photo.jpg", which is the value BindProducts puts in rows whose Photo column is null, so
    ''' photo-less products get no cell at all.
    ''' </summary>
    Public Function renderPicruteTag(ByVal strProductID As String, ByVal strName As String, ByVal strPhoto As String) As String
        Dim TempString As String = ""
        Dim strResult As String = ""

        ' A photo value containing "http" is used as the image URL as is. Any other value is
        ' treated as a file name under ../products_pictures/.
        If strPhoto <> "no_photo.jpg" Then
            If strPhoto.Contains("http") Then
                TempString = "<td style='padding-left:0px; padding-right:3px; padding-top:3px; padding-bottom:3px; width:122px; vertical-align: top'><p align='center'><a href=""details.aspx?ProductID={0}"" title=""{1}""><img border=""0"" style=""border: 1px solid #000000"" src=""{2}""><br /></a></p></td>"
            Else
                TempString = "<td style='padding-left:0px; padding-right:3px; padding-top:3px; padding-bottom:3px; width:122px; vertical-align: top'><p align='center'><a href=""details.aspx?ProductID={0}"" title=""{1}""><img border=""0"" style=""border: 1px solid #000000"" src=""../products_pictures/{2}""><br /></a></p></td>"
            End If

            ' Every value is attribute-encoded before it goes into the quoted href, title and src
            ' attributes, so quotes or angle brackets in a name cannot break the markup.
            strResult = String.Format(TempString, HttpUtility.HtmlAttributeEncode(strProductID), HttpUtility.HtmlAttributeEncode(strName), HttpUtility.HtmlAttributeEncode(strPhoto))
        Else
            strResult = ""
        End If

        Return strResult
    End Function

    ''' <summary>
    ''' Returns everything before the last backslash, e.g. "C:\img\a.jpg" gives "C:\img". A path
    ''' with no backslash makes LastIndexOf return -1, and Substring(0, -1) then throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Private Function SplitPath(ByVal strPath As String) As String
        Dim TempString As String = strPath.Substring(0, strPath.LastIndexOf("\"))

        Return TempString
    End Function

    ''' <summary>
    ''' Hides the error label. Only a True argument also empties its text, so with False the old
    ''' message stays in the label while hidden.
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
    ''' Shows the label with the message on a new line. Every Catch block in the page reports
    ''' through here, adding the name of the failing step.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" + messageText
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without a category there is nothing to list, so the request is sent to default.aspx.
        ' Response.Redirect ends the request, so nothing below runs.
        If Request("CategoryID") = Nothing Then
            Response.Redirect("default.aspx")
        End If

        Dim objConnection As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            objConnection.Open()
            Dim objCommand As New SqlCommand
            With objCommand
                .Connection = objConnection
                .CommandText = "[Catalog].[sp_GetCOUNTCategoryByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CategoryID", Request("CategoryID"))

                ' Zero rows means the requested ID names no category. The connection is closed
                ' before the redirect because the redirect stops execution of this method.
                If CInt(.ExecuteScalar) = 0 Then
                    objConnection.Close()
                    Response.Redirect("default.aspx")
                End If
            End With

            ' Paging state, the ID list and the sort key are set up only on the first request. On
            ' postbacks they come back from ViewState, and the click handlers change them and call
            ' BindProducts themselves.
            If Not IsPostBack Then
                ViewState.Add("CurrenctProductNumber", 1)
                ViewState.Add("TotalProductsInCategory", 0)

                ' PopulateNodes clears subIDs before adding descendants, so the requested ID must
                ' be appended after it, not before.
                PopulateNodes()

                subIDs.Add(Request("CategoryID"))
                ViewState.Add("subIDs", subIDs)

                ViewState.Add("SortBy", "SortOrder")
                BindProducts()
            End If
            ' Runs on every request, postbacks included, so the navigation and the dynamically
            ' added subcategory labels are present on each response.
            SiteNavigation1.BuildNavigation2(Request("CategoryID"))

            DisplayDescriptionAndSubCategories()
        Catch ex As Exception
            objConnection.Close()
            msgErr(ex.Message & " at Load")
        Finally
            objConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds pnlNavi from scratch: an optional description label, then one link label per
    ''' subcategory. It also stores the category picture path in ViewState and sets the page title
    ''' from the category name.
    ''' </summary>
    Private Sub DisplayDescriptionAndSubCategories()
        ' Controls added at run time are not kept across postbacks, so the panel is cleared and
        ' refilled on each request to avoid stale or doubled labels.
        pnlNavi.Controls.Clear()
        Dim objConnection As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            objConnection.Open()

            Dim objCommand As New SqlCommand
            With objCommand
                .Connection = objConnection
                .CommandText = "[Catalog].[sp_GetCategory]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CategoryID", Request("CategoryID"))

                Dim objDataSetReader As SqlDataReader
                objDataSetReader = .ExecuteReader

                ' The result of Read is not checked. If the procedure returns no row, the column
                ' access below throws, and the Catch shows the message instead of the description.
                objDataSetReader.Read()

                ' Comparing the runtime type name to "DBNull" is how this page tests for SQL NULL.
                ' A null description adds no label.
                If objDataSetReader("Description").GetType().Name <> "DBNull" Then
                    Dim objLabel As New Label
                    objLabel.Text = "<br />" & objDataSetReader("Description") & "<br />"
                    pnlNavi.Controls.Add(objLabel)
                End If

                If objDataSetReader("Picture").GetType().Name <> "DBNull" Then
                    ' Holds either a path under products_pictures/ or the literal "none", so code
                    ' reading this key must test for "none" rather than for an empty value.
                    ViewState.Add("CategoryPicture", "products_pictures/" & objDataSetReader("Picture"))
                Else
                    ViewState.Add("CategoryPicture", "none")
                End If

                Page.Title = Session("ShopName") & " - " & objDataSetReader("Name")
                objDataSetReader.Close()
            End With

            Dim objDataCommand As New SqlCommand
            With objDataCommand
                .Connection = objConnection
                .CommandText = "[Catalog].[sp_GetSubCategories]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CategoryID", Request("CategoryID"))

                Dim objDataReader As SqlDataReader

                Dim intSubCategoriesCount As Integer = 0

                ' First pass only counts the rows. The count is needed before building links so
                ' the loop below knows which label is the last one.
                objDataReader = .ExecuteReader

                While objDataReader.Read()
                    intSubCategoriesCount = intSubCategoriesCount + 1
                End While

                objDataReader.Close()

                Dim intCurrentSubCategory As Integer = 0
                Dim intProductCount As Integer
                ' The command is executed a second time to read the same rows again, because a
                ' SqlDataReader moves forward only and cannot be rewound.
                objDataReader = .ExecuteReader
                While objDataReader.Read()
                    intProductCount = objDataReader("Products_Count")
                    intCurrentSubCategory = intCurrentSubCategory + 1
                    Dim objLabel As New Label
                    ' Only the first link is preceded by a line break, which separates the link
                    ' row from the description above.
                    If intCurrentSubCategory = 1 Then
                        objLabel.Text = "<br />"
                    End If
                    objLabel.Text &= "<a class='Link' href='catalog.aspx?CategoryID=" & objDataReader("ID") & "'>"
                    objLabel.Text &= objDataReader("Name") & " (" & intProductCount & ")"
                    objLabel.Text &= "</a>"
                    ' Every link except the last is followed by " / ". For example, three
                    ' subcategories render as "A (4) / B (0) / C (2) ".
                    If intCurrentSubCategory > 0 And intSubCategoriesCount > intCurrentSubCategory Then
                        objLabel.Text &= " / "
                    Else
                        objLabel.Text &= " "
                    End If
                    pnlNavi.Controls.Add(objLabel)
                End While

                objDataReader.Close()
            End With

            objConnection.Close()
        Catch ex As Exception
            objConnection.Close()
            msgErr(ex.Message & " at DisplayDescriptionAndSubCategories")
        Finally
            objConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Fills subIDs with every category below the requested one, using a single in-memory copy of
    ''' the category table. The TreeNode objects built along the way serve as the carrier for the
    ''' recursion through AddReplies.
    ''' </summary>
    Public Sub PopulateNodes()
        subIDs.Clear()
        Dim data As DataTable = GetTreeViewData()

        ' Direct children of the requested category, that is, rows whose ParentCategory equals the
        ' CategoryID query value.
        Dim threads As DataView = GetThreads(data)
        For Each drvThread As DataRowView In threads
            Dim nodeThread As New TreeNode
            nodeThread.Text = drvThread("Name").ToString() & " (" & drvThread("Products_Count") & ")"
            nodeThread.Value = drvThread("ID").ToString()
            subIDs.Add(drvThread("ID"))
            AddReplies(data, nodeThread)
        Next
    End Sub


    ''' <summary>
    ''' Loads the whole category table once, ordered by name, so the recursive lookups can filter in
    ''' memory instead of querying per level. DataAdapter.Fill opens and closes the connection
    ''' itself.
    ''' </summary>
    Public Function GetTreeViewData() As DataTable
        Dim cn As SqlConnection
        Dim config As New System.Configuration.AppSettingsReader()
        cn = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Dim cmd As New SqlDataAdapter("SELECT * FROM Catalog.Category ORDER BY Name", cn)
        Dim products As New DataTable
        cmd.Fill(products)

        Return products
    End Function

    Public Function GetThreads(ByVal discuss As DataTable) As DataView
        Dim drvThreads As New DataView(discuss)
        ' The ID is compared as a quoted string literal in the DataView filter expression, so any
        ' single quote in it must be doubled first.
        drvThreads.RowFilter = "ParentCategory='" + EscapeFilterValue(Request("CategoryID")) + "'"
        Return drvThreads
    End Function

    ''' <summary>
    ''' Prepares a value for a single-quoted DataView filter literal. Nothing becomes an empty
    ''' string, and each single quote is doubled, e.g. "5'1" becomes "5''1".
    ''' </summary>
    Private Shared Function EscapeFilterValue(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Depth-first walk: each child's ID is added to subIDs before its own children are visited.
    ''' The walk ends only when a level has no children, so the ParentCategory links must not form a
    ''' cycle.
    ''' </summary>
    Public Sub AddReplies(ByVal messages As DataTable, ByVal node As TreeNode)
        Dim replies As DataView = GetReplies(messages, node.Value)
        For Each drvMessage As DataRowView In replies
            Dim replyNode As New TreeNode
            replyNode.Text = drvMessage("Name").ToString() & " (" & drvMessage("Products_Count") & ")"
            replyNode.Value = drvMessage("ID").ToString()
            subIDs.Add(drvMessage("ID"))
            node.ChildNodes.Add(replyNode)
            AddReplies(messages, replyNode)
        Next
    End Sub


    Public Function GetReplies(ByVal messages As DataTable, ByVal messageID As String) As DataView
        Dim drvReplies As New DataView(messages)

        drvReplies.RowFilter = "ParentCategory='" + EscapeFilterValue(messageID) + "'"
        Return drvReplies
    End Function

    ''' <summary>
    ''' Fills dtProducts with one page of products from all categories in the ViewState ID list and
    ''' sets the total count used by the pager. It then looks up each product's offer to fill
    ''' Amount, Price and Unit in the session's currency, and binds the list and updates the pager.
    ''' </summary>
    Private Sub BindProducts()
        Dim objConnection As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        ' A second connection is used for the per-product offer queries. It is opened only after
        ' the first one has been closed.
        Dim objProductOfferCommand As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            ' The table field is already empty on a new request; clearing it first keeps repeated
            ' calls within one request from adding rows twice.
            dtProducts.Rows.Clear()

            objConnection.Open()

            Dim objCommand As New SqlCommand
            With objCommand
                .Connection = objConnection
                .CommandText = "SELECT COUNT(ID) FROM [Catalog].[Product]"

                If ViewState("subIDs").Count > 0 Then
                    .CommandText += " WHERE"
                End If

                Dim i As Integer = 0
                For Each id As String In ViewState("subIDs")
                    ' One numbered parameter per ID keeps the values out of the SQL text. For
                    ' example, IDs 7, 12 and 13 give "WHERE (ParentCategory = @ParentCategory0) or
                    ' (ParentCategory = @ParentCategory1) or (ParentCategory = @ParentCategory2)".
                    .CommandText += " (ParentCategory = @ParentCategory" & i & ")"
                    .Parameters.AddWithValue("@ParentCategory" & i, id)
                    i = i + 1

                    If i < ViewState("subIDs").Count Then
                        .CommandText += " or"
                    End If
                Next

                ' The total over all matching categories, not just the current page. The pager
                ' below compares it with ProductsPerPage.
                ViewState("TotalProductsInCategory") = .ExecuteScalar
            End With

            Dim objDataCommand As New SqlCommand
            With objDataCommand
                .Connection = objConnection
                ' The CTE numbers every matching product by SortOrder, so the page window is
                ' always cut by SortOrder, whatever sort key the user chose.
                .CommandText = "WITH dt AS (SELECT Row_Number() OVER (ORDER BY [SortOrder]) AS RowNum, DateAdded, Enabled, [ID], [Name], [Photo], BriefDescription, Discount, Ratio, ShippingPrice, Size, Weight, [SortOrder], [EnabledRatio], [ShowRatio]  FROM [Catalog].[Product]"

                If ViewState("subIDs").Count > 0 Then
                    .CommandText += " WHERE"
                End If

                Dim i As Integer = 0
                For Each id As String In ViewState("subIDs")
                    ' Same condition list as the count query, so the total and the paged rows
                    ' cover the same products.
                    .CommandText += " (ParentCategory = @ParentCategory" & i & ")"
                    .Parameters.AddWithValue("@ParentCategory" & i, id)
                    i = i + 1

                    If i < ViewState("subIDs").Count Then
                        .CommandText += " or"
                    End If
                Next

                .CommandText += ")"
                ' Selects the window from the start position. For example, a start of 11 with 10
                ' products per page gives "RowNum BETWEEN 11 and 20".
                .CommandText &= "SELECT * FROM dt WHERE RowNum BETWEEN " & ViewState("CurrenctProductNumber") & " and " & (ViewState("CurrenctProductNumber") + Session("ProductsPerPage") - 1)

                Dim objReader As SqlDataReader
                Dim objRow As Products.ProductRow

                objReader = .ExecuteReader

                While objReader.Read()
                    objRow = dtProducts.NewProductRow
                    objRow.ProductID = objReader("ID")
                    objRow.Name = objReader("Name")
                    ' Nullable columns get neutral defaults so the typed row, whose properties
                    ' cannot hold DBNull, can be filled. A null Photo becomes "no_photo.jpg",
                    ' which renderPicruteTag turns into an empty cell.
                    If objReader("BriefDescription").GetType().Name <> "DBNull" Then
                        objRow.BriefDescription = objReader("BriefDescription")
                    Else
                        objRow.BriefDescription = ""
                    End If
                    If objReader("Photo").GetType().Name <> "DBNull" Then
                        objRow.Photo = objReader("Photo")
                    Else
                        objRow.Photo = "no_photo.jpg"
                    End If
                    If objReader("Discount").GetType().Name <> "DBNull" Then
                        objRow.Discount = objReader("Discount")
                    Else
                        objRow.Discount = 0
                    End If
                    If objReader("ShippingPrice").GetType().Name <> "DBNull" Then
                        objRow.ShippingPrice = objReader("ShippingPrice")
                    Else
                        objRow.ShippingPrice = 0
                    End If
                    If objReader("Size").GetType().Name <> "DBNull" Then
                        objRow.Size = objReader("Size")
                    Else
                        objRow.Size = ""
                    End If
                    If objReader("Weight").GetType().Name <> "DBNull" Then
                        objRow.Weight = objReader("Weight")
                    Else
                        objRow.Weight = 0
                    End If
                    ' Offer-dependent fields start at zero or empty. They keep these values for
                    ' products that have no row in the offer list.
                    objRow.Amount = 0
                    objRow.Price = 0
                    objRow.Unit = ""
                    objRow.Currency = ""
                    objRow.Ratio = objReader("Ratio")
                    objRow.Enabled = objReader("Enabled")
                    If Not objReader("EnabledRatio") Is DBNull.Value Then
                        objRow.EnabledRatio = objReader("EnabledRatio")
                    Else
                        objRow.EnabledRatio = False
                    End If
                    If Not objReader("ShowRatio") Is DBNull.Value Then
                        objRow.ShowRatio = objReader("ShowRatio")
                    Else
                        objRow.ShowRatio = False
                    End If
                    If Not objReader("SortOrder") Is DBNull.Value Then
                        objRow.SortOrder = objReader("SortOrder")
                    Else
                        objRow.SortOrder = 0
                    End If
                    dtProducts.Rows.Add(objRow)
                End While

                objReader.Close()
            End With

            objConnection.Close()

            objProductOfferCommand.Open()

            Dim objProduct As Products.ProductRow
            ' One stored-procedure call per product on the page, all sharing the second
            ' connection. Each reader is closed before the next call because a connection can
            ' serve only one open reader.
            For Each objProduct In dtProducts
                Dim objProductOfferDataCommand As New SqlCommand
                With objProductOfferDataCommand
                    .Connection = objProductOfferCommand
                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ProductID", objProduct("ProductID"))
                    .Parameters.AddWithValue("@OfferListID", Session("OfferListIDAdmin"))

                    Dim objProductOfferDataReader As SqlDataReader
                    objProductOfferDataReader = .ExecuteReader

                    ' If the procedure returns several rows, each one overwrites the previous
                    ' values, so the last row wins.
                    While objProductOfferDataReader.Read()
                        objProduct("Amount") = CInt(objProductOfferDataReader("Amount"))

                        If Not objProductOfferDataReader("Currency") Is DBNull.Value Then
                            If CStr(objProductOfferDataReader("Currency")).Trim = Session("CurrentCurrency") Then
                                ' The group discount is a percentage taken off the offer price.
                                ' For example, a price of 200 with a discount of 10 gives 200 -
                                ' 200/100*10 = 180, with no conversion when the offer currency
                                ' matches the session currency.
                                objProduct("Price") = (CDec(objProductOfferDataReader("Price")) - CDec(objProductOfferDataReader("Price")) / 100 * Session("GroupDiscountAdmin"))
                            Else
                                Dim CurrentCurrencyValue As Decimal
                                Dim objCurrency As Currency.CurrencyRow
                                ' Finds the rate of the session currency in the session currency
                                ' list. If no code matches, the rate stays 0 and the Decimal
                                ' division below throws DivideByZeroException, which ends up in
                                ' the Catch.
                                For Each objCurrency In Session("Currency")
                                    If CStr(objCurrency.CurrencyISO3) = Session("CurrentCurrency") Then
                                        CurrentCurrencyValue = objCurrency.CurrencyValue
                                    End If
                                Next
                                ' Converts the discounted price by dividing by the session
                                ' currency's rate. For example, 180 with a rate of 2 gives 90.
                                objProduct("Price") = (CDec(objProductOfferDataReader("Price")) - CDec(objProductOfferDataReader("Price")) / 100 * Session("GroupDiscountAdmin")) / CurrentCurrencyValue
                            End If
                        Else
                            ' An offer with no currency is treated like a foreign one and is
                            ' always divided by the session currency's rate.
                            Dim CurrentCurrencyValue As Decimal
                            Dim objCurrency As Currency.CurrencyRow
                            For Each objCurrency In Session("Currency")
                                If CStr(objCurrency.CurrencyISO3) = Session("CurrentCurrency") Then
                                    CurrentCurrencyValue = objCurrency.CurrencyValue
                                End If
                            Next
                            objProduct("Price") = (CDec(objProductOfferDataReader("Price")) - CDec(objProductOfferDataReader("Price")) / 100 * Session("GroupDiscountAdmin")) / CurrentCurrencyValue
                        End If

                        If Not objProductOfferDataReader("Unit") Is DBNull.Value Then
                            objProduct("Unit") = CStr(objProductOfferDataReader("Unit"))
                        End If
                    End While

                    objProductOfferDataReader.Close()
                End With
            Next

            objProductOfferCommand.Close()

            ' A DataTable bound as a data source is read through its DefaultView, so this sort
            ' reorders only the rows already on the current page.
            dtProducts.DefaultView.Sort = ViewState("SortBy")
            DataListProducts.DataSource = dtProducts
            DataListProducts.DataBind()

            ' The pager appears only when there are more products than fit on one page.
            If ViewState("TotalProductsInCategory") > Session("ProductsPerPage") Then
                tblButtomNavigation.Visible = True
                lblProductsCount.Text = ViewState("CurrenctProductNumber") & "-" & (ViewState("CurrenctProductNumber") + Session("ProductsPerPage") - 1) & " из " & ViewState("TotalProductsInCategory") & " объектов"
                If ViewState("CurrenctProductNumber") <= 1 Then
                    llbPrevious.Visible = False
                Else
                    llbPrevious.Visible = True
                End If
                ' On the last page the upper bound in the label is capped at the total. For
                ' example, with 25 products, 10 per page and a start of 21, the label shows
                ' "21-25" and Next is hidden.
                If (ViewState("CurrenctProductNumber") + Session("ProductsPerPage")) > ViewState("TotalProductsInCategory") Then
                    llbNext.Visible = False
                    lblProductsCount.Text = ViewState("CurrenctProductNumber") & "-" & ViewState("TotalProductsInCategory") & " из " & ViewState("TotalProductsInCategory") & " объектов"
                Else
                    llbNext.Visible = True
                End If
            Else
                tblButtomNavigation.Visible = False
            End If
        Catch ex As Exception
            objConnection.Close()
            objProductOfferCommand.Close()
            msgErr(ex.Message & " atBind")
        Finally
            objConnection.Close()
            objProductOfferCommand.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The command argument carries the product ID from the list item. Deletion is handed to the
    ''' master page.
    ''' </summary>
    Protected Sub DataListProducts_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs) Handles DataListProducts.ItemCommand
        Select Case e.CommandName
            Case "MakeAsSpecialOffer"
                MakeAsSpecialOffer(e.CommandArgument)
            Case "DeleteProduct"
                Master.DeleteProduct(e.CommandArgument)
        End Select

    End Sub

    ''' <summary>
    ''' Climbs from a category to the root, adding each parent ID to categoryIDs and recursing on
    ''' it. The climb stops at a ParentCategory of "0", and each level opens its own connection.
    ''' </summary>
    Private Sub GetCategoryParentIDs(ByVal CategoryID As String)
        Dim objConnection As SqlConnection = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            objConnection.Open()

            Dim objCommand As New SqlCommand
            With objCommand
                .Connection = objConnection
                .CommandText = "SELECT [ParentCategory] FROM [Catalog].[Category] WHERE ID = @ID"
                .Parameters.AddWithValue("@ID", CategoryID)

                Dim objDataSetReader As SqlDataReader
                objDataSetReader = .ExecuteReader

                While objDataSetReader.Read()
                    If CStr(objDataSetReader("ParentCategory")).Trim <> "0" Then
                        categoryIDs.Add(objDataSetReader("ParentCategory"))
                        GetCategoryParentIDs(objDataSetReader("ParentCategory"))
                    End If
                End While

                objDataSetReader.Close()
            End With

            objConnection.Close()
        Catch ex As Exception
            msgErr(ex.Message + " at GetCategoryParentIDs.")
        Finally
            objConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds the product to the special offers only if it is not already among them, so repeated
    ''' clicks create no duplicates. It then redirects to root.aspx in both cases.
    ''' </summary>
    Private Sub MakeAsSpecialOffer(ByVal ProductID As String)
        Dim bIsExists As Boolean = False
        Dim objDataTable As New SpecialOfferDataTable
        objDataTable = SQLData.GetSpecialOffers()

        Dim objRow As SpecialOfferRow
        For Each objRow In objDataTable
            If objRow.ProductID = ProductID Then
                bIsExists = True
                Exit For
            End If
        Next

        If Not bIsExists Then
            SQLData.InsertSpecialOffer(ProductID, -1)
        End If

        Response.Redirect("root.aspx")
    End Sub

    ''' <summary>
    ''' Moves the start position forward by one page size and requeries. The current sort key is
    ''' kept.
    ''' </summary>
    Protected Sub llbNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llbNext.Click
        ViewState("CurrenctProductNumber") = ViewState("CurrenctProductNumber") + Session("ProductsPerPage")
        BindProducts()
    End Sub

    ''' <summary>
    ''' Moves back by one page size. The Previous link is hidden when the start is 1 or less, which
    ''' keeps this from being clicked on the first page.
    ''' </summary>
    Protected Sub llbPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llbPrevious.Click
        ViewState("CurrenctProductNumber") = ViewState("CurrenctProductNumber") - Session("ProductsPerPage")
        BindProducts()
    End Sub

    ''' <summary>
    ''' Each sort handler stores a DataView sort expression, marks its own link in italics, and
    ''' restarts at the first product. The new order then applies to that page's rows only.
    ''' </summary>
    Protected Sub llbOrderByName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llbOrderByName.Click
        ViewState("SortBy") = "Name"
        llbOrderByName.Font.Italic = True
        llbOrderByPrice.Font.Italic = False
        llbOrderByRating.Font.Italic = False
        llbAmount.Font.Italic = False
        ViewState("CurrenctProductNumber") = 1
        BindProducts()
    End Sub

    Protected Sub llbOrderByPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llbOrderByPrice.Click
        ViewState("SortBy") = "Price"
        llbOrderByName.Font.Italic = False
        llbOrderByPrice.Font.Italic = True
        llbOrderByRating.Font.Italic = False
        llbAmount.Font.Italic = False
        ViewState("CurrenctProductNumber") = 1
        BindProducts()
    End Sub

    Protected Sub llbOrderByRating_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llbOrderByRating.Click
        ' Highest Ratio first.
        ViewState("SortBy") = "Ratio DESC"
        llbOrderByName.Font.Italic = False
        llbOrderByPrice.Font.Italic = False
        llbOrderByRating.Font.Italic = True
        llbAmount.Font.Italic = False
        ViewState("CurrenctProductNumber") = 1
        BindProducts()
    End Sub

    Protected Sub llbAmount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llbAmount.Click
        ' Largest offer Amount first. Products without an offer row sort last among positive
        ' amounts because their Amount stays 0.
        ViewState("SortBy") = "Amount DESC"
        llbOrderByName.Font.Italic = False
        llbOrderByPrice.Font.Italic = False
        llbOrderByRating.Font.Italic = False
        llbAmount.Font.Italic = True
        ViewState("CurrenctProductNumber") = 1
        BindProducts()
    End Sub

End Class
