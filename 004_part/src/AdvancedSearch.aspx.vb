' Implements a product search page that finds enabled catalog products whose name contains the
' typed text, shows them one page at a time, and adds a chosen product to the session basket.
' SearchProducts reads the match count and the current page of rows into dtProducts, prices each
' row from its offer, binds the list, and sets the range label and the Previous/Next buttons. The
' start of the current page sits in ViewState, so paging, a new search and a currency change all
' rerun the same query. Adding to the basket prices the product again, merges it into
' Session("Basket"), mirrors the change to a temporary order for a signed-in customer, and then
' redirects to the cart.
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls

Imports AjaxControlToolkit

Partial Public Class AdvancedSearch
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Holds only the current page of results; SearchProducts clears it and fills it again on every
    ''' call, then binds it to DataListProducts.
    ''' </summary>
    Dim dtProducts As New Products.ProductDataTable
    ''' <summary>
    ''' An empty list, stored in ViewState on the first load only.
    ''' </summary>
    Dim subIDs As List(Of String) = New List(Of String)

#Region " Page Load "
    ''' <summary>
    ''' Runs before Load and before controls are built, so the resource strings used below come out
    ''' in the culture that LanvoLin.Culture sets.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Always hides the error label, but clears its text only when Clean is True.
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
    ''' Shows the message on a new line, which makes msgErr() return True until the label is hidden
    ''' again.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblError.Visible = True
        lblError.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' Label visibility serves as an error flag; callers check it after a Try block to decide
    ''' whether to go on.
    ''' </summary>
    Private Function msgErr() As Boolean
        Return lblError.Visible
    End Function

    ''' <summary>
    ''' Builds the indent as HTML entities and then decodes them into real non-breaking space
    ''' characters. The loop runs Depth*2+1 times, so Depth 1 gives 3 passes and 9 characters, and
    ''' Depth 2 gives 5 passes and 15.
    ''' </summary>
    Private Function GetSpaces(ByVal Depth As Integer) As String
        Try
            ' Depth 0 returns at once with no indent. A negative depth skips the loop and also
            ' ends up empty.
            If Depth = 0 Then
                Return ""
            End If
            Dim Result As String = ""
            Dim i As Integer
            For i = 0 To Depth * 2
                Result &= "&nbsp;&nbsp;&nbsp;"
            Next
            Dim Sw As New StringWriter()
            Server.HtmlDecode(Result, Sw)
            Result = Sw.ToString()
            Return Result
        Catch ex As Exception
            msgErr(ex.Message & " at GetSpaces")
            Return ""
        End Try
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Page.Title = Session("ShopName") & " - " & Resources.Resource.Client_AdvancedSearch_AdvancedSearch
            ' Seeds paging state on the first request only; later postbacks read these values back
            ' from ViewState. The start position counts from 1 to match ROW_NUMBER in
            ' SearchProducts.
            If Not Page.IsPostBack Then
                ViewState.Add("CurrenctProductNumber", 1)
                ViewState.Add("TotalProductsInCategory", 0)
                ViewState.Add("subIDs", subIDs)
                ViewState.Add("SortBy", "Name")

                ' Adds a placeholder node with the value "none", so the tree is never empty.
                TreeView1.Nodes.Add(New TreeNode(Resources.Resource.Client_AdvancedSearch_NoValue, "none"))
            End If
            ' Event handlers are not kept between requests, so this one is attached again on every
            ' load, postbacks included.
            AddHandler Master.CurrencyChanged, AddressOf OnCurrencyChanged

            txtProductName.Focus()

        Catch ex As Exception
            msgErr(ex.Message & " at Page_Load")
        End Try
    End Sub

    ''' <summary>
    ''' Reruns the search at the current page so prices show in the newly chosen currency.
    ''' </summary>
    Private Sub OnCurrencyChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            SearchProducts()
        Catch ex As Exception
            msgErr(ex.Message & " at OnCurrencyChanged")
        End Try
    End Sub

#End Region

#Region "OnItemCommand"
    ''' <summary>
    ''' The two branches do the same work. They differ only in which control raised the command: an
    ''' ImageButton for "AddItemImage" and a LinkButton for "AddItem".
    ''' </summary>
    Protected Sub DataList_ItemCommand(ByVal source As Object, ByVal e As DataListCommandEventArgs)
        ' Hides any earlier error first, so the later msgErr() check reflects only this command.
        msgErr(True)
        If e.CommandName = "AddItemImage" Then
            Try
                ' This is the same session table that the loop below walks. The new row is only
                ' created here and is not part of the table until it is added.
                Dim BasketTable As Basket.BasketDataTable = Session("Basket")
                Dim NewBasketRow As Basket.BasketRow = BasketTable.NewBasketRow

                NewBasketRow.Amount = 1
                NewBasketRow.ProductID = CType(e.CommandSource, ImageButton).CommandArgument
                NewBasketRow.ProductName = CType(e.Item.FindControl("lblProductName"), Label).Text

                Using cn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                Dim cmdShowData As New SqlCommand()
                Dim drShowData As SqlDataReader

                With cmdShowData
                    cn.Open()
                    .Connection = cn
                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.AddWithValue("@ProductID", NewBasketRow.ProductID)
                    .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))

                    drShowData = .ExecuteReader()

                    drShowData.Read()
                    ' Both percentages come off the original price and are not applied one after
                    ' the other. For example, Price 200, GroupDiscount 10 and Discount 5 give 200
                    ' - 20 - 10 = 170.
                    NewBasketRow.Price = drShowData("Price") - ((drShowData("Price") / 100) * Session("GroupDiscount")) - ((drShowData("Price") / 100) * drShowData("Discount"))

                    If drShowData("Weight") IsNot DBNull.Value Then
                        NewBasketRow.Weight = drShowData("Weight")
                    Else
                        NewBasketRow.Weight = 0
                    End If
                    If drShowData("ShippingPrice") IsNot DBNull.Value Then
                        NewBasketRow.ShippingPrice = drShowData("ShippingPrice")
                    Else
                        NewBasketRow.ShippingPrice = 0
                    End If


                    drShowData.Close()
                End With
                End Using

                Dim Updated As Boolean = False
                ' Looks for the product already in the basket. If it is there, the quantity goes
                ' up by one and the temporary order gets the new total, so the basket never holds
                ' two rows for the same product.
                For Each ItemRow As Basket.BasketRow In Session("Basket")
                    If ItemRow.ProductID = CType(e.CommandSource, ImageButton).CommandArgument Then
                        With ItemRow
                            .Amount += NewBasketRow.Amount
                            If Not (Session("Customer") Is Nothing) Then
                                SQLData.UpdateTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, NewBasketRow.ProductID, ItemRow.Amount)
                            End If
                            Updated = True
                            Exit For
                        End With
                    End If
                Next

                ' A product new to the basket is added with amount 1. A signed-in customer also
                ' gets a matching temporary order row.
                If Not Updated Then
                    BasketTable.Rows.Add(NewBasketRow)
                    If Not (Session("Customer") Is Nothing) Then
                        SQLData.InsertTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, NewBasketRow.ProductID, NewBasketRow.Amount)
                    End If
                End If

                ' Refreshes the basket shown by the master page before leaving.
                Master.UpdateBasket()


            Catch ex As Exception
                msgErr(ex.Message & " at AddItemImage")
            End Try
            ' Response.Redirect ends the request by throwing, so it sits outside the Try to keep
            ' that from being caught and reported as an error. It runs only when nothing above
            ' raised an error.
            If Not msgErr() Then
                Response.Redirect("ShoppingCart.aspx")
            End If

        End If

        If e.CommandName = "AddItem" Then
            Try

                ' The same steps as the image branch, with a LinkButton as the command source.
                Dim BasketTable As Basket.BasketDataTable = Session("Basket")
                Dim NewBasketRow As Basket.BasketRow = BasketTable.NewBasketRow

                NewBasketRow.Amount = 1
                NewBasketRow.ProductID = CType(e.CommandSource, LinkButton).CommandArgument
                NewBasketRow.ProductName = CType(e.Item.FindControl("lblProductName"), Label).Text


                Using cn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                Dim cmdShowData As New SqlCommand()
                Dim drShowData As SqlDataReader

                With cmdShowData
                    cn.Open()
                    .Connection = cn
                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.AddWithValue("@ProductID", NewBasketRow.ProductID)
                    .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))

                    drShowData = .ExecuteReader()

                    drShowData.Read()
                    ' The same price formula as above: group discount and product discount both
                    ' taken from the original price.
                    NewBasketRow.Price = drShowData("Price") - ((drShowData("Price") / 100) * Session("GroupDiscount")) - ((drShowData("Price") / 100) * drShowData("Discount"))

                    If drShowData("Weight") IsNot DBNull.Value Then
                        NewBasketRow.Weight = drShowData("Weight")
                    Else
                        NewBasketRow.Weight = 0
                    End If
                    If drShowData("ShippingPrice") IsNot DBNull.Value Then
                        NewBasketRow.ShippingPrice = drShowData("ShippingPrice")
                    Else
                        NewBasketRow.ShippingPrice = 0
                    End If

                    drShowData.Close()
                End With
                End Using

                Dim Updated As Boolean = False
                ' Merges into an existing basket row for this product if there is one, otherwise
                ' adds the new row below.
                For Each ItemRow As Basket.BasketRow In Session("Basket")
                    If ItemRow.ProductID = CType(e.CommandSource, LinkButton).CommandArgument Then
                        With ItemRow
                            .Amount += NewBasketRow.Amount
                            If Not (Session("Customer") Is Nothing) Then
                                SQLData.UpdateTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, NewBasketRow.ProductID, ItemRow.Amount)
                            End If
                            Updated = True
                            Exit For
                        End With
                    End If
                Next

                If Not Updated Then
                    BasketTable.Rows.Add(NewBasketRow)
                    If Not (Session("Customer") Is Nothing) Then
                        SQLData.InsertTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, NewBasketRow.ProductID, NewBasketRow.Amount)
                    End If
                End If

                Master.UpdateBasket()


            Catch ex As Exception
                msgErr(ex.Message & " at AddItem")
            End Try

            ' Leaves for the cart only when the steps above recorded no error.
            If Not msgErr() Then
                Response.Redirect("ShoppingCart.aspx")
            End If


        End If
    End Sub
#End Region


    ''' <summary>
    ''' Works in two passes. The first connection counts the matches and reads one page of products;
    ''' the second looks up each product's offer for amount, price and unit. Any error in the first
    ''' pass ends the method before binding.
    ''' </summary>
    Private Sub SearchProducts()
        ' Apostrophes become spaces and the result is written back into the textbox, so the user
        ' sees the text that was actually searched for.
        txtProductName.Text = txtProductName.Text.Replace("'"c, " "c)
        txtProductName.Text = txtProductName.Text.Trim()

        Dim cn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim cmdShowData As New SqlCommand()
        Dim drShowData As SqlDataReader

        Try
            dtProducts.Rows.Clear()
            With cmdShowData
                cn.Open()
                .Connection = cn
                ' The name is sent as a parameter but placed between % signs, so this is a
                ' substring match. Any % or _ the user typed still works as a wildcard.
                .CommandText = "SELECT COUNT(ID) FROM [Catalog].[Product]WHERE Name LIKE '%' + @ProductName + '%' AND Enabled = 1"
                .Parameters.AddWithValue("@ProductName", txtProductName.Text)

                ' This count covers only enabled products, matching the page query below, so the
                ' range label agrees with the items shown.
                ViewState("TotalProductsInCategory") = .ExecuteScalar

                ' A zero count shows the not-found label and hides paging. Any other count shows
                ' the paging controls, and SearchProducts later decides whether each one is
                ' enabled.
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

                ' Numbers the matches by Name, using the same filter as the count, and keeps one
                ' window of them. The @ProductName parameter added above stays on the command and
                ' is reused here.
                .CommandText = "WITH dt AS " & _
                                    "(SELECT Row_Number() OVER (ORDER BY [Name]) AS RowNum, " & _
                                        "Enabled, " & _
                                        "ID, " & _
                                        "Name, " & _
                                        "Photo, " & _
                                        "BriefDescription, " & _
                                        "Discount, " & _
                                        "Ratio, " & _
                                        "ShippingPrice, " & _
                                        "Size, " & _
                                        "Weight FROM [Catalog].[Product] WHERE Name LIKE '%' + @ProductName + '%' AND Enabled = 1) "
                .CommandText &= "SELECT * FROM dt WHERE RowNum BETWEEN @FirstRowNum and @LastRowNum"
                .Parameters.AddWithValue("@FirstRowNum", ViewState("CurrenctProductNumber"))
                ' Upper bound of the window, inclusive. For example, start 11 with 10 per page
                ' reads rows 11 to 20.
                .Parameters.AddWithValue("@LastRowNum", (ViewState("CurrenctProductNumber") + Session("ProductsPerPage")) - 1)

                drShowData = .ExecuteReader()

                ' Null columns get defaults: an empty string, 0, or "no_photo.jpg" for Photo.
                ' Amount, Price and Unit start empty and are filled in by the offer pass.
                While drShowData.Read = True
                    If CType(drShowData("Enabled"), Boolean) = True Then
                        Dim NewProductRow As Products.ProductRow = dtProducts.NewProductRow

                        NewProductRow.ProductID = drShowData("ID")
                        NewProductRow.Name = drShowData("Name")
                        If Not (drShowData("BriefDescription").GetType.Name = "DBNull") Then
                            NewProductRow.BriefDescription = drShowData("BriefDescription")
                        Else
                            NewProductRow.BriefDescription = ""
                        End If
                        If Not (drShowData("Photo").GetType.Name = "DBNull") Then
                            NewProductRow.Photo = drShowData("Photo")
                        Else
                            NewProductRow.Photo = "no_photo.jpg"
                        End If
                        If Not (drShowData("Discount").GetType.Name = "DBNull") Then
                            NewProductRow.Discount = drShowData("Discount")
                        Else
                            NewProductRow.Discount = 0
                        End If
                        If Not (drShowData("ShippingPrice").GetType.Name = "DBNull") Then
                            NewProductRow.ShippingPrice = drShowData("ShippingPrice")
                        Else
                            NewProductRow.ShippingPrice = 0
                        End If
                        If Not (drShowData("Size").GetType.Name = "DBNull") Then
                            NewProductRow.Size = drShowData("Size")
                        Else
                            NewProductRow.Size = ""
                        End If
                        If Not (drShowData("Weight").GetType.Name = "DBNull") Then
                            NewProductRow.Weight = drShowData("Weight")
                        Else
                            NewProductRow.Weight = 0
                        End If

                        NewProductRow.Amount = 0
                        NewProductRow.Price = 0
                        NewProductRow.Unit = ""
                        NewProductRow.Currency = ""
                        NewProductRow.Ratio = drShowData("Ratio")

                        NewProductRow.SortOrder = 0
                        ' Keeps the row's position in the full ordered result, not its position on
                        ' this page.
                        NewProductRow.RowNum = CType(drShowData("RowNum"), Integer)
                        NewProductRow.ShowRatio = False
                        NewProductRow.EnabledRatio = False

                        dtProducts.Rows.Add(NewProductRow)
                    End If
                End While

                drShowData.Close()
            End With


            cn.Close()

        Catch ex As Exception
            cn.Close()
            msgErr(ex.Message & " at OnCurrencyChanged")
            Exit Sub
        End Try

        Dim cn2 As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim cmdOffer As SqlCommand
        Dim drrOffer As SqlDataReader

        Try
            cn2.Open()
            ' Queries one offer per product on the current page, all over a single open
            ' connection. Each reader is closed before the next command runs on that connection.
            For Each Product As Products.ProductRow In dtProducts
                cmdOffer = New SqlCommand()
                With cmdOffer
                    .Connection = cn2
                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.AddWithValue("@ProductID", Product("ProductID"))
                    .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))

                    drrOffer = .ExecuteReader()

                    ' If the offer procedure returns no row, the product keeps Amount 0, Price 0
                    ' and an empty Unit.
                    While drrOffer.Read
                        Product("Amount") = CInt(drrOffer("Amount"))
                        ' Listed price takes off only the group discount. When the offer currency
                        ' is not the session's current currency, the discounted price is divided
                        ' by that currency's CurrencyValue. For example, 100 with a 10 percent
                        ' group discount gives 90, and a CurrencyValue of 4 then gives 22.5.
                        If CStr(drrOffer("Currency")).Trim = Session("CurrentCurrency") Then
                            Product("Price") = CDec(drrOffer("Price")) - ((CDec(drrOffer("Price")) / 100) * Session("GroupDiscount"))
                        Else
                            Dim Item As Currency.CurrencyRow
                            Dim CurrencyValue As Decimal
                            ' The current currency must be present in Session("Currency"). If no
                            ' row matches, CurrencyValue stays 0 and the Decimal division throws,
                            ' which lands in the Catch below.
                            For Each Item In Session("Currency")
                                If Item.CurrencyISO3 = Session("CurrentCurrency") Then
                                    CurrencyValue = Item.CurrencyValue
                                End If
                            Next
                            Product("Price") = (CDec(drrOffer("Price")) - ((CDec(drrOffer("Price")) / 100) * Session("GroupDiscount"))) / CurrencyValue
                        End If
                        Product("Unit") = CStr(drrOffer("Unit"))
                    End While
                    drrOffer.Close()
                End With

            Next
            cn2.Close()

            DataListProducts.DataSource = dtProducts.DefaultView
            DataListProducts.DataBind()

            ' Label text is "start-(start+perPage-1) of total". The next block corrects the upper
            ' end on the last page.
            lblProductsCount.Text = ViewState("CurrenctProductNumber") & "-" & _
                                    ((ViewState("CurrenctProductNumber") + Session("ProductsPerPage")) - 1) & " " & _
                                    Resources.Resource.Client_AdvancedSearch_From & " " & _
                                    ViewState("TotalProductsInCategory") & " " & _
                                    Resources.Resource.Client_AdvancedSearch_Objects

            ' Previous is disabled on the first window, so paging back cannot take the start below
            ' 1.
            If ViewState("CurrenctProductNumber") <= 1 Then
                llbPrevious.Enabled = False
            Else
                llbPrevious.Enabled = True
            End If

            ' The last window is reached when the next start would pass the total. For example,
            ' start 21 with 10 per page and 25 matches gives 31 > 25, so Next is disabled and the
            ' label reads "21-25". With 31 matches, Next stays enabled, and the following page
            ' shows "31-31".
            If (ViewState("CurrenctProductNumber") + Session("ProductsPerPage")) > (ViewState("TotalProductsInCategory")) Then
                llbNext.Enabled = False
                lblProductsCount.Text = ViewState("CurrenctProductNumber") & "-" & _
                                        ViewState("TotalProductsInCategory") & " " & _
                                        Resources.Resource.Client_AdvancedSearch_From & " " & _
                                        ViewState("TotalProductsInCategory") & " " & _
                                        Resources.Resource.Client_AdvancedSearch_Objects
            Else
                llbNext.Enabled = True
            End If

        Catch ex As Exception
            msgErr(ex.Message & " at OnCurrencyChanged")
            cn2.Close()
        End Try


    End Sub

    Protected Sub llbNext_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Moves the window forward by one page size and searches again with the same text.
            ViewState("CurrenctProductNumber") += Session("ProductsPerPage")

            SearchProducts()

        Catch ex As Exception
            msgErr(ex.Message & " at llbNextClick")
        End Try
    End Sub

    Protected Sub llbPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Moves the window back by one page size. This is reachable only when start > 1,
            ' because Previous is disabled otherwise.
            ViewState("CurrenctProductNumber") -= Session("ProductsPerPage")

            SearchProducts()
        Catch ex As Exception
            msgErr(ex.Message & " at llbPreviousClick")
        End Try
    End Sub

    Protected Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Text made only of apostrophes passes this check. SearchProducts then turns it into
            ' an empty pattern, which matches every enabled product.
            If txtProductName.Text.Trim = "" Then
                lblError.Text = Resources.Resource.Client_AdvancedSearch_EnterProductName
                lblError.Visible = True
                pnlResult.Visible = False
            Else
                lblError.Visible = False

                ' A new search always starts again from the first result.
                ViewState("CurrenctProductNumber") = 1
                SearchProducts()

                pnlResult.Visible = True
            End If
        Catch ex As Exception
            msgErr(ex.Message & " at llbPreviousClick")
        End Try
    End Sub

    Protected Sub ThaiRating_Changed(ByVal sender As Object, ByVal e As RatingEventArgs)

    End Sub
End Class
