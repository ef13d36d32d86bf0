' Builds the shop's home page list of special offers and handles adding an offered product to the
' session basket. On the first request, each offer row from SQLData.GetSpecialOffers is filled
' from [Catalog].[sp_GetProductOfferByID], converted into the session's current currency, and
' bound to the DataList. Both item commands query the same procedure again, merge a one-unit
' basket row into Session("Basket"), mirror the change to the customer's temp order when someone
' is logged in, and then redirect to the cart. The Message label is the shared error state:
' Page_Load clears it, the text overload of msgErr shows it, and the Boolean-returning overload
' reads it back to decide whether to redirect.
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI.WebControls


Partial Public Class _Default
    Inherits System.Web.UI.Page


    ' Пользовательские процедуры для работы с сообщениями
    Private Overloads Sub msgErr(ByVal Clean As Boolean)
        ' True hides the label and empties it, while False only hides it and keeps the old text.
        If Clean = True Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Any call here makes the label visible, and that visibility is what the parameterless
    ''' overload reports, so an error shown during an item command stops the redirect to the cart.
    ''' </summary>
    Private Overloads Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub
    Private Overloads Function msgErr() As Boolean
        Return Message.Visible
    End Function
    ''' <summary>
    ''' This runs before Load, so the culture chosen here holds until Page_Load switches it again
    ''' from Session("Language").
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            msgErr(True)
            If Session("errOnAsax") = True Then Response.Redirect("err.aspx")
            Page.Title = Session("ShopName")
            Session("SelectedPage") = Resources.Resource.Client_Default_Main

            Dim sLocaleSetting As String = CStr(Session("Language"))
            ' This runs after InitializeCulture and overrides its culture for the rest of the
            ' request. Nothing or an empty string skips the switch.
            If (Not sLocaleSetting Is Nothing) And (sLocaleSetting <> "") Then
                ' The UI culture takes the name as given, which may be a neutral culture, but
                ' CreateSpecificCulture turns a neutral name such as "ru" into a specific one such
                ' as "ru-RU", because number and currency formatting need a specific culture.
                System.Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(sLocaleSetting)
                System.Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.CreateSpecificCulture(sLocaleSetting)
            End If


            ' Offers are loaded and bound only on the first request, and on postbacks the DataList
            ' is rebuilt from view state, so prices are recalculated only when the page is
            ' requested fresh.
            If Page.IsPostBack = False Then
                Dim dt As New SpecialOffer.SpecialOfferDataTable
                dt = SQLData.GetSpecialOffers()

                ' A single connection and command are reused for every offer row, and the Using
                ' block disposes the connection even if a row fails.
                Using cn As New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                Dim cm As SqlClient.SqlCommand

                cn.Open()
                cm = New SqlClient.SqlCommand

                With cm
                    .Connection = cn
                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure

                    ' Добавить в каждый товар его атрибуты
                    For Each row As SpecialOffer.SpecialOfferRow In dt
                        ' Clearing the parameters first keeps the command to exactly this row's
                        ' two parameters, since AddWithValue would otherwise add duplicates on
                        ' each pass.
                        .Parameters.Clear()
                        .Parameters.AddWithValue("@ProductID", row.ProductID)
                        .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))

                        Dim reader As SqlClient.SqlDataReader
                        ' The reader has to be closed before the next row's ExecuteReader, because
                        ' a connection without MARS allows only one open reader.
                        reader = .ExecuteReader

                        ' If the procedure returns several rows, the last one's values stay in the
                        ' offer row, and if it returns none, the row keeps what GetSpecialOffers
                        ' gave it.
                        While reader.Read
                            row.Amount = reader("Amount")

                            If Not (reader("Currency") Is DBNull.Value) Then
                                ' The stored currency is trimmed before the comparison, so a
                                ' fixed-width value still matches. On a match only the group
                                ' discount is taken off: Price 200 with GroupDiscount 5 gives 200
                                ' - (2 * 5) = 190.
                                If CStr(reader("Currency")).Trim = Session("CurrentCurrency") Then
                                    'Дискаунт делим на 100% цены товара и умножаем на дискаунт группы, который переводим в рубли
                                    row.Price = CDec(reader("Price")) - ((CDec(reader("Price")) / 100) * Session("GroupDiscount"))
                                Else
                                    ' Переводим в валюту сайта
                                    Dim dollarSession As Decimal
                                    ' The rate for the current currency is the last matching entry
                                    ' in Session("Currency"), and the discounted price is divided
                                    ' by it: 190 / 30 = 6.33. With no match the rate stays 0, the
                                    ' Decimal division throws, and the error reaches the label.
                                    For Each dol As Currency.CurrencyRow In Session("Currency")
                                        If dol.CurrencyISO3 = Session("CurrentCurrency") Then
                                            dollarSession = dol.CurrencyValue
                                        End If
                                    Next
                                    'Дискаунт делим на 100% цены товара и умножаем на дискаунт группы, который переводим в рубли
                                    row.Price = (CDec(reader("Price")) - ((CDec(reader("Price")) / 100) * Session("GroupDiscount"))) / dollarSession
                                End If
                            Else
                                ' переводим в валюту сайта
                                Dim dolSession As Decimal
                                ' An offer with no currency is treated like a foreign one and is
                                ' always divided by the session rate.
                                For Each dol As Currency.CurrencyRow In Session("Currency")
                                    If dol.CurrencyISO3 = Session("CurrentCurrency") Then
                                        dolSession = dol.CurrencyValue
                                    End If
                                Next
                                'Дискаунт делим на 100% цены товара и умножаем на дискаунт группы, который переводим в рубли
                                row.Price = (CDec(reader("Price")) - ((CDec(reader("Price")) / 100) * Session("GroupDiscount"))) / dolSession
                            End If

                            ' Null columns are replaced with defaults so the typed row never holds
                            ' DBNull when it is bound.
                            If Not (reader("Unit") Is DBNull.Value) Then
                                row.Unit = reader("Unit")
                            Else
                                row.Unit = ""
                            End If
                            ' The currency is stored untrimmed, unlike the trimmed value used in
                            ' the price comparison above.
                            If Not (reader("Currency") Is DBNull.Value) Then
                                row.Currency = reader("Currency")
                            Else
                                row.Currency = ""
                            End If
                            If Not (reader("ShowRatio") Is DBNull.Value) Then
                                row.ShowRatio = reader("ShowRatio")
                            Else
                                row.ShowRatio = False
                            End If
                        End While
                        reader.Close()
                    Next
                End With
                cn.Close()
                End Using

                DataListSpecialOffers.DataSource = dt
                DataListSpecialOffers.DataBind()

                ' The offers image and heading text appear only when at least one offer exists.
                If dt.Rows.Count > 0 Then
                    imgSpec.Visible = True
                    ltrSpecText.Visible = True
                Else
                    imgSpec.Visible = False
                    ltrSpecText.Visible = False
                End If
            End If

            ' Event subscriptions are not kept between requests, so the handler is attached on
            ' every load, postbacks included. This lets a currency change reach MakeRedirect.
            AddHandler Master.CurrencyChanged, AddressOf MakeRedirect

        Catch exc As Exception
            msgErr(exc.Message & " at Load")
        End Try
    End Sub
    ''' <summary>
    ''' Redirecting with a fresh GET makes the page take the non-postback path again, so offer
    ''' prices are recalculated in the new currency.
    ''' </summary>
    Private Sub MakeRedirect(ByVal sender As Object, ByVal e As System.EventArgs)
        Response.Redirect("default.aspx")
    End Sub

    ''' <summary>
    ''' Both commands add one unit of the product named by the button's CommandArgument.
    ''' AddItemImage comes from an ImageButton and stores this page as the return URL, while AddItem
    ''' comes from a LinkButton and stores the full current URL.
    ''' </summary>
    Protected Sub DataListSpecialOffers_ItemCommand(ByVal source As Object, _
                           ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs)
        If e.CommandName = "AddItemImage" Then
            Dim cn As New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try
                ' bt is the session basket table itself, so adding a row changes the basket
                ' directly. If Session("Basket") is Nothing, NewBasketRow throws and the message
                ' is shown instead of the redirect.
                Dim bt As Basket.BasketDataTable = Session("Basket")
                Dim br As Basket.BasketRow = bt.NewBasketRow

                br.Amount = 1
                br.ProductID = CType(e.CommandSource, ImageButton).CommandArgument
                br.ProductName = CType(e.Item.FindControl("lblProductName"), Label).Text

                cn.Open()
                Dim cm As New SqlClient.SqlCommand

                With cm
                    .Connection = cn
                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.AddWithValue("@ProductID", br.ProductID)
                    .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))

                    Dim reader As SqlClient.SqlDataReader
                    reader = .ExecuteReader
                    ' Only the first row is read, and if the procedure returns no rows, reading
                    ' Price throws and the item is not added.
                    reader.Read()

                    ' Both percentages are taken from the base price and are not compounded: Price
                    ' 200, GroupDiscount 5, Discount 10 gives 200 - 10 - 20 = 170. Unlike the
                    ' offers list, the product's own Discount is subtracted here and no currency
                    ' conversion is applied.
                    br.Price = reader("Price") - ((reader("Price") / 100) * Session("GroupDiscount")) - ((reader("Price") / 100) * reader("Discount"))

                    If Not (reader("Weight") Is DBNull.Value) Then
                        br.Weight = reader("Weight")
                    Else
                        br.Weight = 0.0
                    End If

                    If Not (reader("ShippingPrice") Is DBNull.Value) Then
                        br.ShippingPrice = reader("ShippingPrice")
                    Else
                        br.ShippingPrice = 0.0
                    End If

                    reader.Close()
                End With
                cn.Close()

                ' Есть ли товар уже в корзине
                Dim bFind As Boolean = False
                ' When the product is already in the basket, only its Amount grows by one and the
                ' new row br is dropped. The temp order then receives the new total, not the
                ' increment.
                For Each row As Basket.BasketRow In Session("Basket")
                    If row.ProductID = CType(e.CommandSource, ImageButton).CommandArgument Then
                        row.Amount = row.Amount + br.Amount
                        If Session("Customer") IsNot Nothing Then
                            SQLData.UpdateTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, br.ProductID, row.Amount)
                        End If
                        bFind = True
                        Exit For
                    End If
                Next

                If bFind = False Then
                    ' A new product is added as its own row, and a logged-in customer's temp order
                    ' gets an insert rather than an update.
                    bt.Rows.Add(br)

                    If Session("Customer") IsNot Nothing Then
                        SQLData.InsertTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, br.ProductID, br.Amount)
                    End If
                End If
            Catch exc As Exception
                msgErr(exc.Message & " at AddItemImage")
            Finally
                ' Closing here covers the failure path, since calling Close on a connection that
                ' is already closed does nothing.
                cn.Close()
            End Try

            ' The master page's basket display is refreshed even when adding failed.
            Master.UpdateBasket()

            ' Redirecting to the cart happens only when no error message was made visible during
            ' this command.
            If msgErr() = False Then
                'У нас нет ошибок в магазине, можно перейти в корзину

                'запоминаем страницу с которой пришел юзер
                Session.Add("UserCameFromURL", "~/Default.aspx")

                'переходим в корзину
                Page.Response.Redirect("ShoppingCart.aspx")
            End If
        End If

        ' This follows the same steps as AddItemImage but casts the source to a LinkButton and
        ' stores the request's original URL, query string included, as the return address.
        If e.CommandName = "AddItem" Then
            Dim cn As New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Try
                Dim bt As Basket.BasketDataTable = Session("Basket")
                Dim br As Basket.BasketRow = bt.NewBasketRow

                br.Amount = 1
                br.ProductID = CType(e.CommandSource, LinkButton).CommandArgument
                br.ProductName = CType(e.Item.FindControl("lblProductName"), Label).Text
                cn.Open()

                Dim cm As New SqlClient.SqlCommand
                With cm
                    .Connection = cn
                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure

                    .Parameters.AddWithValue("@ProductID", br.ProductID)
                    .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))

                    Dim reader As SqlClient.SqlDataReader
                    reader = .ExecuteReader
                    reader.Read()

                    br.Price = reader("Price") - ((reader("Price") / 100) * Session("GroupDiscount")) - ((reader("Price") / 100) * reader("Discount"))

                    If Not (reader("Weight") Is DBNull.Value) Then
                        br.Weight = reader("Weight")
                    Else
                        br.Weight = 0.0
                    End If

                    If Not (reader("ShippingPrice") Is DBNull.Value) Then
                        br.ShippingPrice = reader("ShippingPrice")
                    Else
                        br.ShippingPrice = 0.0
                    End If

                    reader.Close()
                End With
                cn.Close()

                Dim bFind As Boolean = False
                For Each row As Basket.BasketRow In Session("Basket")
                    If row.ProductID = CType(e.CommandSource, LinkButton).CommandArgument Then
                        row.Amount = row.Amount + br.Amount
                        If Session("Customer") IsNot Nothing Then
                            SQLData.UpdateTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, br.ProductID, row.Amount)
                        End If
                        bFind = True
                        Exit For
                    End If
                Next

                If bFind = False Then
                    bt.Rows.Add(br)

                    If Session("Customer") IsNot Nothing Then
                        SQLData.InsertTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, br.ProductID, br.Amount)
                    End If
                End If

            Catch exc As Exception
                msgErr(exc.Message & " at AddItemImage")
            Finally
                cn.Close()
            End Try

            Master.UpdateBasket()

            If msgErr() = False Then
                'У нас нет ошибок в магазине, можно перейти в корзину

                'запоминаем страницу с которой пришел юзер
                Session.Add("UserCameFromURL", Page.Request.Url.OriginalString)

                'переходим в корзину
                Page.Response.Redirect("ShoppingCart.aspx")
            End If
        End If
    End Sub

    Protected Sub ThaiRating_Changed(ByVal sender As Object, ByVal e As AjaxControlToolkit.RatingEventArgs)
    End Sub

End Class
