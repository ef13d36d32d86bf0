' Product search page: the shopper enters part of a product name, and SearchProducts counts the
' matching catalog rows, loads one page of them in name order, then prices each row from the offer
' list and the session's currency and group discount before binding the DataList. Paging state
' lives in ViewState, as the 1-based number of the first row shown and the total match count.
' Basket, customer, currency and discount data come from Session. The search button resets paging
' to the first row, the next and previous links move it by ProductsPerPage, and a currency change
' raised by the master page reruns the search. Add-to-basket commands from the list price the
' product again, merge it into the session basket and redirect to the cart only when no error was
' shown.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Configuration
Imports System.Data
Imports System.Web.UI.WebControls
Imports AjaxControlToolkit

Partial Class AdvancedSearch
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Holds only the rows of the current results page. SearchProducts clears and refills it, and
    ''' as a page field it starts empty on every request.
    ''' </summary>
    Private dtProducts As New Products.ProductDataTable
    Private subIDs As New List(Of String)

#Region "Culture"
    ''' <summary>
    ''' ASP.NET calls this early in the page lifecycle, before controls are built, so the culture
    ''' set here applies to the resource strings used below.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub
#End Region

#Region "Error Handling"

    ''' <summary>
    ''' Show\Hide Label with errors
    ''' </summary>
    ''' <param name="Clean"></param>
    ''' <remarks></remarks>
    Private Sub msgErr(ByVal Clean As Boolean)
        ' Both branches hide the label, and only Clean = True also empties its text. Each basket
        ' command calls this first, so the later msgErr() check sees only that command's errors.
        If Clean Then
            lblError.Visible = False
            lblError.Text = ""
        Else
            lblError.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Set Text To lblError
    ''' </summary>
    ''' <param name="messageText"></param>
    ''' <remarks></remarks>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        ' The leading line break separates the message from the content above it. Callers append a
        ' tag naming the method that failed.
        lblError.Text = "<br/>" & messageText
    End Sub

    Private Function msgErr() As Boolean
        ' Visibility doubles as an error flag: the basket commands test it to decide whether to
        ' redirect to the cart.
        Return lblError.Visible
    End Function

#End Region

#Region "TreeBranch+Page_Load"
    ''' <summary>
    ''' Builds an indent of non-breaking spaces that grows with Depth. Returns an empty string for
    ''' Depth 0, and also on failure after reporting the error.
    ''' </summary>
    Private Function GetSpaces(ByVal Depth As Integer) As String
        Try
            If Depth = 0 Then
                Return ""
            Else
                Dim SpacesCounter As Integer
                Dim spaces As String = ""
                ' The loop runs Depth * 2 + 1 times, so Depth 1 adds 3 × 3 = 9 non-breaking
                ' spaces; HtmlDecode turns each "&nbsp;" entity into a real non-breaking space
                ' character.
                For SpacesCounter = 0 To Depth * 2
                    spaces += "&nbsp;&nbsp;&nbsp;"
                Next
                Dim sw As New System.IO.StringWriter()
                Server.HtmlDecode(spaces, sw)

                spaces = sw.ToString()
                Return spaces
            End If
        Catch ex As Exception
            msgErr(ex.Message & " at GetSpaces")
            Return ""
        End Try
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Session values are concatenated as they are, so a missing ShopName leaves only the
            ' separator and the resource title.
            Me.Page.Title = Session("ShopName") & " - " & Resources.Resource.Client_AdvancedSearch_AdvancedSearch
            If Not IsPostBack Then
                ' Paging state is seeded only on the first request, and ViewState carries it
                ' across postbacks. CurrenctProductNumber is the 1-based row number of the first
                ' product on the current page.
                ViewState.Add("CurrenctProductNumber", 1)
                ViewState.Add("TotalProductsInCategory", 0)
                ViewState.Add("subIDs", subIDs)
                ViewState.Add("SortBy", "Name")
                ' A placeholder node with the value "none".
                TreeView1.Nodes.Add(New TreeNode(Resources.Resource.Client_AdvancedSearch_NoValue, "none"))
            End If
            ' This is attached on every request, postbacks included, because event subscriptions
            ' are not kept between requests. Without it, a currency change on postback would not
            ' reprice the results.
            AddHandler Master.CurrencyChanged, AddressOf OnCurrencyChanged
            txtProductName.Focus()
        Catch ex As Exception
            msgErr(ex.Message & " at Page_Load")
        End Try
    End Sub

#End Region

#Region "Prepare Product DataTable"
    Private Sub OnCurrencyChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Reruns the search at the current page so prices are recomputed in the new currency.
            ' If no search has been run, the name box may be empty, so the pattern becomes "%%"
            ' and matches every product.
            SearchProducts()
        Catch ex As Exception
            msgErr(ex.Message & " at OnCurrencyChanged")
        End Try
    End Sub
#End Region

#Region "Controls Events"

    ''' <summary>
    ''' Both command branches do the same work and differ only in whether the sender is an
    ''' ImageButton or a LinkButton. Its CommandArgument supplies the product ID.
    ''' </summary>
    Protected Sub DataList_ItemCommand(ByVal source As Object, ByVal e As DataListCommandEventArgs)
        If (e.CommandName = "AddItemImage") Then
            Dim conn As SqlConnection = Nothing
            msgErr(True)
            Try
                ' Expects Session("Basket") to hold a BasketDataTable. If it is missing,
                ' NewBasketRow throws and the error is shown instead of the redirect.
                Dim dt As Basket.BasketDataTable = CType(Session("Basket"), Basket.BasketDataTable)
                ' The new row stays detached until it is added. If the product is already in the
                ' basket, the row only carries the amount and is then dropped.
                Dim R As Basket.BasketRow = dt.NewBasketRow
                R.Amount = 1
                R.ProductID = CType(e.CommandSource, ImageButton).CommandArgument
                R.ProductName = CType(e.Item.FindControl("lblProductName"), Label).Text

                conn = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                conn.Open()
                Dim cmd As New SqlCommand
                With cmd
                    .Connection = conn
                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ProductID", R.ProductID)
                    .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))
                End With

                Dim Reader As SqlDataReader = cmd.ExecuteReader
                ' Only the first result row is used. When the procedure returns no row, reading
                ' Price throws and the command ends with an error message.
                Reader.Read()

                ' Both percentages are taken from the base price and subtracted, not compounded:
                ' Price 200, GroupDiscount 10 and Discount 5 give 200 - 20 - 10 = 170.
                R.Price = Reader("Price") - ((Reader("Price") / 100) * Session("GroupDiscount")) - ((Reader("Price") / 100) * Reader("Discount"))
                If Reader("Weight") IsNot DBNull.Value Then
                    R.Weight = Reader("Weight")
                Else
                    R.Weight = 0
                End If

                If Reader("ShippingPrice") IsNot DBNull.Value Then
                    R.ShippingPrice = Reader("ShippingPrice")
                Else
                    R.ShippingPrice = 0
                End If

                Reader.Close()
                cmd = Nothing

                conn.Close()

                Dim isChanged As Boolean = False
                ' An existing line for the same product gets one more unit instead of a duplicate
                ' row. For a signed-in customer, the stored temporary order gets the new total.
                For Each Row As Basket.BasketRow In Session("Basket")
                    If Row.ProductID = CType(e.CommandSource, ImageButton).CommandArgument Then
                        With Row
                            .Amount = .Amount + R.Amount
                            If Not (Session("Customer") Is Nothing) Then
                                SQLData.UpdateTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, R.ProductID, .Amount)
                            End If
                        End With
                        isChanged = True
                        Exit For
                    End If
                Next

                ' A product not yet in the basket is added with amount 1, and a signed-in customer
                ' also gets a matching temporary order record.
                If Not isChanged Then
                    dt.Rows.Add(R)
                    If Not (Session("Customer") Is Nothing) Then
                        SQLData.InsertTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, R.ProductID, R.Amount)
                    End If
                End If

                ' Refreshes the master page's basket display before leaving the page.
                Master.UpdateBasket()

            Catch ex As Exception
                If conn IsNot Nothing Then conn.Close()
                msgErr(ex.Message & " at AddItemImage")
            End Try
            ' The redirect stays outside the Try because Response.Redirect ends the request with a
            ' ThreadAbortException, which the Catch would otherwise report as an error.
            If Not msgErr() Then
                Page.Response.Redirect("ShoppingCart.aspx")
            End If
        End If
        ' Same steps as the image branch, with the product ID read from a LinkButton.
        If (e.CommandName = "AddItem") Then
            Dim conn As SqlConnection = Nothing
            msgErr(True)
            Try
                Dim dt As Basket.BasketDataTable = CType(Session("Basket"), Basket.BasketDataTable)
                Dim R As Basket.BasketRow = dt.NewBasketRow
                R.Amount = 1
                R.ProductID = CType(e.CommandSource, LinkButton).CommandArgument
                R.ProductName = CType(e.Item.FindControl("lblProductName"), Label).Text

                conn = New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                conn.Open()
                Dim cmd As New SqlCommand
                With cmd
                    .Connection = conn
                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ProductID", R.ProductID)
                    .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))
                End With

                Dim Reader As SqlDataReader = cmd.ExecuteReader
                Reader.Read()

                R.Price = Reader("Price") - ((Reader("Price") / 100) * Session("GroupDiscount")) - ((Reader("Price") / 100) * Reader("Discount"))
                If Reader("Weight") IsNot DBNull.Value Then
                    R.Weight = Reader("Weight")
                Else
                    R.Weight = 0
                End If

                If Reader("ShippingPrice") IsNot DBNull.Value Then
                    R.ShippingPrice = Reader("ShippingPrice")
                Else
                    R.ShippingPrice = 0
                End If

                Reader.Close()
                cmd = Nothing

                conn.Close()

                Dim isChanged As Boolean = False
                For Each Row As Basket.BasketRow In Session("Basket")
                    If Row.ProductID = CType(e.CommandSource, LinkButton).CommandArgument Then
                        With Row
                            .Amount = .Amount + R.Amount
                            If Not (Session("Customer") Is Nothing) Then
                                SQLData.UpdateTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, R.ProductID, .Amount)
                            End If
                        End With
                        isChanged = True
                        Exit For
                    End If
                Next

                If Not isChanged Then
                    dt.Rows.Add(R)
                    If Not (Session("Customer") Is Nothing) Then
                        SQLData.InsertTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, R.ProductID, R.Amount)
                    End If
                End If

                Master.UpdateBasket()

            Catch ex As Exception
                If conn IsNot Nothing Then conn.Close()
                msgErr(ex.Message & " at AddItem")
            End Try
            If Not msgErr() Then
                Page.Response.Redirect("ShoppingCart.aspx")
            End If
        End If
    End Sub

#End Region

#Region "SearchProducts"
    Private Sub SearchProducts()

        ' Apostrophes become spaces and the trimmed text is written back, so the box shows the
        ' exact string searched. The value reaches SQL only as a parameter.
        txtProductName.Text = txtProductName.Text.Replace("'"c, " "c)
        txtProductName.Text = txtProductName.Text.Trim

        Dim path As New List(Of ProductPage)

        Dim conn As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Dim cmd As New SqlCommand
        Try
            ' Clearing first keeps rows from an earlier call out of the new page.
            dtProducts.Rows.Clear()

            With cmd
                .Connection = conn
                conn.Open()
                ' Wrapping the text in % makes this a substring match. The parameter stays on the
                ' command and serves both queries below.
                .Parameters.AddWithValue("@ProductName", "%" & txtProductName.Text & "%")

                'Count all products by this query
                .CommandText = "SELECT COUNT(ID) FROM [Catalog].[Product]" & _
                    "WHERE Name LIKE @ProductName"
                ' The count includes disabled products, which the page query numbers but then
                ' skips, so a page can list fewer than ProductsPerPage items.
                ViewState("TotalProductsInCategory") = .ExecuteScalar

                ' The scalar is compared with "0" through late binding, which converts the string
                ' to a number. A zero count shows the not-found label and hides the paging
                ' controls.
                If ViewState("TotalProductsInCategory") = "0" Then
                    lblNotFound.Visible = True
                    llbPrevious.Visible = False
                    llbNext.Visible = False
                    lblProductsCount.Visible = False
                Else
                    lblNotFound.Visible = False
                    llbPrevious.Visible = True
                    llbNext.Visible = True
                    lblProductsCount.Visible = True
                End If

                'Get products on current page only
                .CommandText = "WITH dt AS (" & _
                    "SELECT Row_Number() OVER (ORDER BY [Name]) AS RowNum, Enabled, ID, Name, Photo, BriefDescription, Discount, Ratio, ShippingPrice, Size, Weight" & _
                    " FROM [Catalog].[Product] WHERE Name LIKE @ProductName) "

                ' Row numbers follow name order and BETWEEN is inclusive: with
                ' CurrenctProductNumber 11 and ProductsPerPage 10, the page holds rows 11 to 20.
                .CommandText &= "SELECT * FROM dt WHERE RowNum BETWEEN @RowFrom and @RowTo"
                .Parameters.AddWithValue("@RowFrom", ViewState("CurrenctProductNumber"))
                .Parameters.AddWithValue("@RowTo", ViewState("CurrenctProductNumber") + (Session("ProductsPerPage") - 1))

                Dim Reader As SqlDataReader = .ExecuteReader
                While Reader.Read
                    ' Only enabled products are added. Nullable columns get defaults, with
                    ' no_photo.jpg standing in for a missing image.
                    If CType(Reader("Enabled"), Boolean) Then
                        Dim R As Products.ProductRow = dtProducts.NewProductRow
                        R.ProductID = CType(Reader("ID"), String)
                        R.Name = CType(Reader("Name"), String)
                        If Not (Reader("BriefDescription").GetType.Name = "DBNull") Then
                            R.BriefDescription = CType(Reader("BriefDescription"), String)
                        Else
                            R.BriefDescription = ""
                        End If
                        If Not (Reader("Photo").GetType.Name = "DBNull") Then
                            R.Photo = CType(Reader("Photo"), String)
                        Else
                            R.Photo = "no_photo.jpg"
                        End If
                        If Not (Reader("Discount").GetType.Name = "DBNull") Then
                            R.Discount = CType(Reader("Discount"), Decimal)
                        Else
                            R.Discount = 0
                        End If
                        If Not (Reader("ShippingPrice").GetType.Name = "DBNull") Then
                            R.ShippingPrice = CType(Reader("ShippingPrice"), Decimal)
                        Else
                            R.ShippingPrice = 0
                        End If
                        If Not (Reader("Size").GetType.Name = "DBNull") Then
                            R.Size = CType(Reader("Size"), String)
                        Else
                            R.Size = ""
                        End If
                        If Not (Reader("Weight").GetType.Name = "DBNull") Then
                            R.Weight = CType(Reader("Weight"), Decimal)
                        Else
                            R.Weight = 0
                        End If
                        ' Amount, Price and Unit are placeholders that the offer pass below fills
                        ' in. Products without an offer keep 0, 0 and an empty unit.
                        R.Amount = 0
                        R.Price = 0
                        R.Unit = ""
                        R.Currency = ""
                        ' Ratio has no DBNull check, so a null Ratio throws and ends the whole
                        ' search with an error.
                        R.Ratio = CType(Reader("Ratio"), Decimal)
                        R.SortOrder = 0
                        R.RowNum = CType(Reader("RowNum"), Integer)
                        R.ShowRatio = False
                        R.EnabledRatio = False
                        dtProducts.Rows.Add(R)
                    End If
                End While
                Reader.Close()
                cmd = Nothing
                conn.Close()
            End With

        Catch ex As Exception
            ' Exiting here skips the pricing pass and the rebinding of the list.
            conn.Close()
            msgErr(ex.Message & " at OnCurrencyChanged")
            Exit Sub
        End Try

        ' A second connection prices the page, with one procedure call per product row.
        Dim conn2 As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            conn2.Open()
            For Each row As Products.ProductRow In dtProducts
                Dim cmd2 As New SqlCommand
                With cmd2
                    .Connection = conn2
                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@ProductID", row("ProductID"))
                    .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))
                End With

                Dim Reader As SqlDataReader = cmd2.ExecuteReader

                ' Each returned offer row overwrites Amount, Price and Unit, so with several rows
                ' the last one wins.
                While Reader.Read
                    row("Amount") = CType(Reader("Amount"), Integer)
                    If CType(Reader("Currency"), String).Trim = Session("CurrentCurrency") Then
                        ' In the offer's own currency only the group discount is removed. The
                        ' product Discount stays in its own column and is not applied here.
                        row("Price") = CType(Reader("Price"), Decimal) - ((CType(Reader("Price"), Decimal) / 100) * Session("GroupDiscount"))
                    Else
                        Dim nowRatio As Decimal
                        ' Looks up the current currency's value with no early exit, so the last
                        ' match counts. If none matches, nowRatio stays 0, the division throws,
                        ' and an error is reported.
                        For Each item As Currency.CurrencyRow In Session("Currency")
                            If item.CurrencyISO3 = Session("CurrentCurrency") Then
                                nowRatio = item.CurrencyValue
                            End If
                        Next
                        ' Example: Price 100, GroupDiscount 10 and CurrencyValue 2 give (100 - 10)
                        ' / 2 = 45.
                        row("Price") = (CType(Reader("Price"), Decimal) - ((CType(Reader("Price"), Decimal) / 100) * Session("GroupDiscount"))) / nowRatio
                    End If
                    row("Unit") = CType(Reader("Unit"), String)
                End While
                Reader.Close()
                cmd2 = Nothing
            Next
            conn2.Close()
            DataListProducts.DataSource = dtProducts.DefaultView
            DataListProducts.DataBind()
            ' First written as the full page range, such as "21-30", then shortened below when
            ' this is the last page.
            lblProductsCount.Text = ViewState("CurrenctProductNumber") & "-" & (ViewState("CurrenctProductNumber") + (Session("ProductsPerPage") - 1)) & " " & Resources.Resource.Client_AdvancedSearch_From & " " & ViewState("TotalProductsInCategory") & " " & Resources.Resource.Client_AdvancedSearch_Objects
            If ViewState("CurrenctProductNumber") <= 1 Then
                llbPrevious.Enabled = False
            Else
                llbPrevious.Enabled = True
            End If
            ' Last-page test: with first row 21, 10 per page and 25 matches, 31 > 25 disables
            ' Next, and the label becomes "21-25".
            If ViewState("CurrenctProductNumber") + Session("ProductsPerPage") > ViewState("TotalProductsInCategory") Then
                llbNext.Enabled = False
                lblProductsCount.Text = ViewState("CurrenctProductNumber") & "-" & ViewState("TotalProductsInCategory") & " " & Resources.Resource.Client_AdvancedSearch_From & " " & ViewState("TotalProductsInCategory") & " " & Resources.Resource.Client_AdvancedSearch_Objects
            Else
                llbNext.Enabled = True
            End If


        Catch ex As Exception
            msgErr(ex.Message & " at OnCurrencyChanged")
            conn2.Close()
        End Try
    End Sub
#End Region

#Region "llbNext_Click"
    Protected Sub llbNext_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Moves to the next page's first row. Next is disabled on the last page, so the start
            ' stays within the match count.
            ViewState("CurrenctProductNumber") += Session("ProductsPerPage")
            SearchProducts()
        Catch ex As Exception
            msgErr(ex.Message & " at llbNextClick")
            Exit Sub
        End Try
    End Sub
#End Region

#Region "llbPrevious_Click"
    Protected Sub llbPrevious_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Previous is enabled only when the start is above 1, and starts are 1 plus whole
            ' pages, so this lands at 1 or more while ProductsPerPage stays the same.
            ViewState("CurrenctProductNumber") -= Session("ProductsPerPage")
            SearchProducts()
        Catch ex As Exception
            msgErr(ex.Message & " at llbPreviousClick")
            Exit Sub
        End Try
    End Sub
#End Region

    Protected Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Blank input writes the message directly, without the line break that msgErr adds,
            ' and hides the results panel.
            If txtProductName.Text.Trim = "" Then
                lblError.Text = Resources.Resource.Client_AdvancedSearch_EnterProductName
                lblError.Visible = True
                pnlResult.Visible = False
                Exit Sub
            Else
                lblError.Visible = False
            End If
            ' Each new search starts from the first row.
            ViewState("CurrenctProductNumber") = 1
            SearchProducts()
            ' The panel is shown even when SearchProducts reported an error, because that method
            ' handles its own exceptions.
            pnlResult.Visible = True

        Catch ex As Exception
            msgErr(ex.Message & " at llbPreviousClick")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Rating changes from the toolkit control reach this handler but change nothing.
    ''' </summary>
    Protected Sub ThaiRating_Changed(ByVal sender As Object, ByVal e As RatingEventArgs)

    End Sub

End Class
