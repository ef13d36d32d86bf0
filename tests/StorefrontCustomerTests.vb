Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' The storefront's customer and buying jobs through the running site: basket, registration, login and
''' logout, my account, checkout, payment form, bills, newsletter, feedback, product discussion and question.
''' Mail is read from the start command's SMTP log. Orders a test places are removed after it, so the
''' trial's order allowance is left for later runs.
''' </summary>
Public Class StorefrontCustomerTests
    Private Const Mouse As String = "IDP0000006"    ' 600 rub., 0.1 kg
    Private Const Laptop As String = "IDP0000001"   ' 45,000 rub., 2.1 kg

    ' Basket (job 7)

    <Fact>
    Public Sub BasketAddChangeAndRemoveLines()
        Dim site As New Site()
        site.Get("Design1/Catalog.aspx?CategoryID=ID10000003")
        ' On the catalog page for category ID10000003, the post-back on the lbtnAdd control puts
        ' that list's product in the basket and lands on ShoppingCart.aspx. The asserts below show
        ' that the product is the USB mouse at 600 rub.
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("lbtnAdd"))
        Assert.EndsWith("ShoppingCart.aspx", site.Url.AbsolutePath)
        Assert.Contains("USB mouse", site.Html)
        ' The back-to-catalog link must keep the category the customer came from, so the regex
        ' ties the aBackToCatalog element's href to the same CategoryID.
        Assert.Matches("id=""[^""]*aBackToCatalog""[^>]*href=""[^""]*Catalog.aspx\?CategoryID=ID10000003", site.Html)
        Assert.Contains("600.00 rub.", site.Label("lblTotalOrderPrice"))

        ' Changing the amount to 3 reprices the line: 3 × 600 rub. gives the 1,800.00 rub. total,
        ' and the item count follows the quantity.
        site.Post(New Dictionary(Of String, String) From {{"txtAmount", "3"}}, eventTarget:=site.Target("llbChangeAmount"))
        Assert.Contains("1,800.00 rub.", site.Label("lblTotalOrderPrice"))
        Assert.Equal("3", site.Label("lblItemsOrdered"))

        ' A negative amount and a non-number are both refused with no change: after each post the
        ' count is still the 3 set above.
        site.Post(New Dictionary(Of String, String) From {{"txtAmount", "-2"}}, eventTarget:=site.Target("llbChangeAmount"))
        Assert.Equal("3", site.Label("lblItemsOrdered"))
        site.Post(New Dictionary(Of String, String) From {{"txtAmount", "three"}}, eventTarget:=site.Target("llbChangeAmount"))
        Assert.Equal("3", site.Label("lblItemsOrdered"))

        ' Deleting the line removes the product whatever amount is in the box, and the count drops
        ' to 0.
        site.Post(New Dictionary(Of String, String) From {{"txtAmount", "3"}}, eventTarget:=site.Target("llbDeleteItem"))
        Assert.DoesNotContain("USB mouse", site.Html)
        Assert.Equal("0", site.Label("lblItemsOrdered"))

        AddToBasket(site, Mouse)
        site.Get("Design1/ShoppingCart.aspx")
        ' Setting the amount to 0 on a fresh line removes it, the same as deleting it.
        site.Post(New Dictionary(Of String, String) From {{"txtAmount", "0"}}, eventTarget:=site.Target("llbChangeAmount"))
        Assert.DoesNotContain("USB mouse", site.Html)

        AddToBasket(site, Mouse)
        AddToBasket(site, Laptop)
        site.Get("Design1/ShoppingCart.aspx")
        ' With the mouse and the laptop together the total is 600 + 45,000 = 45,600.00 rub.
        ' Clearing the basket then drops both lines at once.
        Assert.Contains("45,600.00 rub.", site.Label("lblTotalOrderPrice"))
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("lblClearBasket"))
        Assert.Equal("0", site.Label("lblItemsOrdered"))
    End Sub

    <Fact>
    Public Sub BasketIsKeptForCustomerAndMergedAtLogin()
        ' Registering on a throwaway site gives a unique login, and each later site signs in on
        ' its own session.
        Dim login = Register(New Site())
        Dim first As New Site()
        SignIn(first, login, "secret1")
        AddToBasket(first, Laptop)
        Dim id = CustomerID(login)
        ' A signed-in customer's basket is kept in the database under his customer ID, so it
        ' outlives the session that filled it.
        Assert.Equal(1, CInt(Db.Scalar("SELECT Quantity FROM [Order].[TempOrder] WHERE CustomerID = @p0 AND ProductID = @p1", id, Laptop)))

        Dim second As New Site()
        ' The second site adds the mouse while still anonymous. Signing in must then merge that
        ' basket with the stored laptop line and show the merge note.
        AddToBasket(second, Mouse)
        SignIn(second, login, "secret1")
        Assert.EndsWith("ShoppingCart.aspx", second.Url.AbsolutePath)
        Assert.Contains("USB mouse", second.Html)
        Assert.Contains("Laptop 14", second.Html)
        Assert.Contains("merged", second.Label("lblOrderMerged"))
        ' After the merge the line added while anonymous is stored under the customer too, with
        ' its quantity of 1.
        Assert.Equal(1, CInt(Db.Scalar("SELECT Quantity FROM [Order].[TempOrder] WHERE CustomerID = @p0 AND ProductID = @p1", id, Mouse)))
    End Sub

    ' Registration, login and logout (job 8)

    <Fact>
    Public Sub RegistrationStoresCustomerMailsHimAndSignsHimIn()
        Dim site As New Site()
        Dim login = Register(site)
        Assert.Contains("Hello Tester Anna", site.Label("lblHelloUser"))
        Assert.Equal("anna@example.com", CStr(Db.Scalar("SELECT Email FROM [Customers].[Customer] WHERE Login = @p0", login)))
        ' The SMTP log keeps the mail of every run, so the mails are narrowed to those naming this
        ' run's unique login.
        Dim sent = Db.Mails().Where(Function(m) m.Body.Contains("Login: " & login)).ToList()
        ' The customer's copy carries the password he chose, and a second copy goes to the shop
        ' address.
        Assert.Contains(sent, Function(m) m.To = "anna@example.com" AndAlso m.Body.Contains("Password: secret1"))
        Assert.Contains(sent, Function(m) m.To = "shop@localhost")
    End Sub

    <Fact>
    Public Sub RegistrationRefusesMismatchedPasswordAndTakenLogin()
        Dim site As New Site()
        site.Get("Design1/Registration.aspx")
        ' A fresh login leaves the mismatched password as the only fault the form can report.
        site.Post(RegistrationFields("x" & Db.Unique(), "secret1", "secret2"), "btnRegister")
        Assert.Contains("Password diffrent", site.Label("lblError"))

        ' The login "admin" already exists, so the form is refused, and the count of 1 shows that
        ' no second row was written.
        site.Post(RegistrationFields("admin", "secret1", "secret1"), "btnRegister")
        Assert.Contains("Login is busy", site.Label("lblError"))
        Assert.Equal(1, CInt(Db.Scalar("SELECT COUNT(*) FROM [Customers].[Customer] WHERE Login = @p0", "admin")))
    End Sub

    <Fact>
    Public Sub LoginRefusesWrongPasswordRemembersCustomerAndLogsOut()
        Dim login = Register(New Site())
        Dim site As New Site()
        site.Get("Design1/Feedback.aspx")
        ' The login box sits in the master page, so its fields carry the ctl00$ prefix. An empty
        ' post only shows the required-field star next to it.
        site.Post(New Dictionary(Of String, String) From {{"ctl00$txtLogin", ""}, {"ctl00$txtPassword", ""}}, "ctl00$btnLogin")
        Assert.Matches("id=""[^""]*lblRequeriedLogin""[^>]*>\*<", site.Html)
        site.Post(New Dictionary(Of String, String) From {{"ctl00$txtLogin", login}, {"ctl00$txtPassword", "wrong"}}, "ctl00$btnLogin")
        Assert.Contains("Wrong password", site.Label("lblWrongPassword"))
        ' A wrong password leaves the visitor a guest, so no greeting is shown.
        Assert.Empty(site.Label("lblHelloUser"))

        SignIn(site, login, "secret1")
        Assert.Contains("Hello Tester Anna", site.Label("lblHelloUser"))

        ' The remember-me cookie signs a new visitor in on his first page; it does not hold the password hash.
        Dim hash = CStr(Db.Scalar("SELECT Password FROM [Customers].[Customer] WHERE Login = @p0", login))
        ' The whole cookie value is reused as-is by a bare HttpClient below, which has no session
        ' of its own, so the greeting there can come only from this cookie.
        Dim remembered = site.Cookie("ShopCustomer")
        Assert.DoesNotContain(hash, remembered)
        Using client As New Net.Http.HttpClient()
            client.DefaultRequestHeaders.Add("Cookie", remembered)
            Assert.Contains("Hello Tester Anna", client.GetStringAsync(Site.Root & "Design1/Feedback.aspx").Result)
        End Using

        ' After signing out, a freshly loaded page shows no greeting and shows the login button
        ' again.
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("btnSignOut"))
        site.Get("Design1/Feedback.aspx")
        Assert.Empty(site.Label("lblHelloUser"))
        Assert.Contains("btnLogin", site.Html)
    End Sub

    ' My account (job 9)

    <Fact>
    Public Sub MyAccountEditsDataPasswordAndContacts()
        Dim site As New Site()
        Dim login = Register(site)
        site.Get("Design1/MyAccount.aspx")
        Assert.Contains(login, site.Label("lblLogin"))
        ' The common-info form saves names, contacts and email together. The greeting is rebuilt
        ' from the last and first name, so it now reads Tester Maria.
        site.Post(New Dictionary(Of String, String) From {{"txtFirstName", "Maria"}, {"txtLastName", "Tester"}, {"txtContacts", ""}, {"ContentPlaceHolder1$txtEmail", "maria@example.com"}}, "btnChangeCommonInfo")
        Assert.Equal("Maria", CStr(Db.Scalar("SELECT FirstName FROM [Customers].[Customer] WHERE Login = @p0", login)))
        Assert.Contains("Hello Tester Maria", site.Label("lblHelloUser"))

        ' The angle brackets in the contact name check that the address book HTML-encodes what the
        ' customer typed.
        AddContact(site, "Anna <Tester>")
        Assert.Contains("Lenina 1", site.Html)
        Assert.Contains("Anna &lt;Tester&gt;", site.Html)
        ' The customer had no contact before this one, so it is his only row and must have become
        ' his base contact.
        Assert.Equal(CStr(Db.Scalar("SELECT ID FROM [Customers].[CustomerContact] WHERE CustomerID = @p0", CustomerID(login))),
                     CStr(Db.Scalar("SELECT BaseContact FROM [Customers].[Customer] WHERE Login = @p0", login)))

        site.Get("Design1/MyAccount.aspx")
        ' The password panel is opened first. Three tries then show the checks in order: a wrong
        ' old password, mismatched new ones, and a good change.
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("llbChangePassword"))
        site.Post(PasswordFields("wrong", "newpass1", "newpass1"), "btnChangePassword")
        Assert.Contains("Wrong old password", site.Label("lblMessageChangePassword"))
        site.Post(PasswordFields("secret1", "newpass1", "newpass2"), "btnChangePassword")
        Assert.Contains("Password diffrent", site.Label("lblMessageChangePassword"))
        site.Post(PasswordFields("secret1", "newpass1", "newpass1"), "btnChangePassword")
        Assert.Contains("Password saved", site.Label("lblMessageChangePassword"))

        ' A new session that signs in with the new password proves the password was saved and the
        ' name change was kept.
        Dim again As New Site()
        SignIn(again, login, "newpass1")
        Assert.Contains("Hello Tester Maria", again.Label("lblHelloUser"))
    End Sub

    <Fact>
    Public Sub DeletingAContactMovesTheDefaultOnlyWhenItWasTheDefault()
        Dim site As New Site()
        Dim login = Register(site)
        AddContact(site)
        AddContact(site)
        AddContact(site)
        ' The three contacts are taken in ID order: the lowest, the next one above it, and the
        ' highest. With three rows these are all of them.
        Dim first = CInt(Db.Scalar("SELECT MIN(ID) FROM [Customers].[CustomerContact] WHERE CustomerID = @p0", CustomerID(login)))
        Dim ids = {first, CInt(Db.Scalar("SELECT MIN(ID) FROM [Customers].[CustomerContact] WHERE CustomerID = @p0 AND ID > @p1", CustomerID(login), first)),
                   CInt(Db.Scalar("SELECT MAX(ID) FROM [Customers].[CustomerContact] WHERE CustomerID = @p0", CustomerID(login)))}.Select(Function(i) CStr(i)).ToArray()
        ' The default is set directly in the database to the middle contact, so neither the first
        ' nor the last one added is the default; Db.Scalar runs the UPDATE here and its result is
        ' ignored.
        Db.Scalar("UPDATE [Customers].[Customer] SET BaseContact = @p1 WHERE Login = @p0", login, ids(1))
        ' A new session, so that the customer is read with that default.
        site = New Site()
        SignIn(site, login, "secret1")
        site.Get("Design1/MyAccount.aspx?View=addressbook")
        ' Deleting the third contact, which is not the default, must leave the default on the
        ' second.
        site.Post(New Dictionary(Of String, String) From {{"CustomerContacts", ids(2)}}, "btnDeleteContact")
        Assert.Equal(ids(1), CStr(Db.Scalar("SELECT BaseContact FROM [Customers].[Customer] WHERE Login = @p0", login)))
        ' Deleting the default itself must move it to the first contact, the only one left.
        site.Post(New Dictionary(Of String, String) From {{"CustomerContacts", ids(1)}}, "btnDeleteContact")
        Assert.Equal(ids(0), CStr(Db.Scalar("SELECT BaseContact FROM [Customers].[Customer] WHERE Login = @p0", login)))
    End Sub

    ' Checkout and order history (jobs 10 and 9)

    <Fact>
    Public Sub CheckoutStoresOrderWithShippingAndDiscountMailsItAndEmptiesBasket()
        Dim site As New Site()
        Dim login = Register(site)
        AddContact(site, "Anna <Tester>")
        ' Two laptops put 2 × 45,000 = 90,000 rub. of goods in the basket.
        AddToBasket(site, Laptop, "2")
        site.Get("Design1/OrderConfirmation.aspx")
        ' The shipping step lists each method with its price. PlaceOrder then walks through the
        ' steps again from the start.
        site.Post(New Dictionary(Of String, String), "btnNextToShippingMethod")
        Assert.Contains("Courier</b>  - 300.00 rub.", site.Html)
        Assert.Contains("Post</b>  - 210.00 rub.", site.Html)
        ' Shipping method 3 is the one the order stores as Post, at 210 rub.
        Dim orderID = PlaceOrder(site, login, "3", "Cash on delivery")
        ' All checks run inside Try, so Db.DeleteOrder runs even when an assert fails.
        Try
            Assert.Equal(90000D, CDec(Db.Scalar("SELECT [Sum] FROM [Order].[Order] WHERE OrderID = @p0", orderID)))
            Assert.Equal(210D, CDec(Db.Scalar("SELECT ShippingCost FROM [Order].[Order] WHERE OrderID = @p0", orderID)))
            Assert.Equal(3D, CDec(Db.Scalar("SELECT OrderDiscount FROM [Order].[Order] WHERE OrderID = @p0", orderID)))
            Assert.Equal("Post", CStr(Db.Scalar("SELECT ShippingMethod FROM [Order].[Order] WHERE OrderID = @p0", orderID)))
            Assert.Equal(2, CInt(Db.Scalar("SELECT Quantity FROM [Order].[OrderedCart] WHERE OrderID = @p0", orderID)))
            ' Confirming the order empties both the stored basket and the basket count on the
            ' page.
            Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [Order].[TempOrder] WHERE CustomerID = @p0", CustomerID(login))))
            Assert.Equal("0", site.Label("lblItemsOrdered"))
            ' Order subjects end with a space and the order ID, so matching on " " & orderID does
            ' not catch an order whose ID merely ends in the same digits.
            Dim sent = Db.Mails().Where(Function(m) m.Subject.EndsWith(" " & orderID)).ToList()
            Assert.Contains(sent, Function(m) m.To.Contains("anna@example.com") AndAlso m.Body.Contains("Laptop 14"))
            Assert.Contains(sent, Function(m) m.To.Contains("shop@localhost"))

            site.Get("Design1/MyAccount.aspx?View=orderhistory")
            ' The new customer has only this order, so the first details link opens it.
            site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("llbShowOrderDetails"))
            Assert.Contains(CStr(orderID), site.Label("lblOrderID"))
            Assert.Contains("Laptop 14", site.Html)
            ' The discount of 3 per cent is taken from the goods: 90,000 × 3 / 100 = 2,700. The
            ' total is then 90,000 − 2,700 + 210 = 87,510.00 rub.
            Assert.Contains("-2,700.00 rub. (3", site.Label("lblOrderDiscount"))
            Assert.Equal("+210.00 rub.", site.Label("lblShippingPrice"))
            Assert.Equal("87,510.00 rub.", site.Label("lblTotalPrice"))
            Assert.Equal("Anna <Tester>", site.Label("lblShippingName"))
        Finally
            Db.DeleteOrder(orderID)
        End Try
    End Sub

    <Fact>
    Public Sub CheckoutIsRefusedOverTheTrialOrderLimit()
        Dim site As New Site()
        Register(site)
        AddContact(site)
        AddToBasket(site, Mouse)
        Dim filler As New List(Of Integer)
        Try
            ' Filler orders under customer ID 0 are inserted until the orders this query counts
            ' reach 10, so the next checkout is over the limit. Their IDs are kept for the
            ' Finally.
            While CInt(Db.Scalar("SELECT COUNT(*) FROM [Order].[Order] WHERE OrderDate > '2009-02-01'")) < 10
                ' The INSERT and SCOPE_IDENTITY run as one batch, so Scalar returns the new
                ' filler's order ID.
                filler.Add(CInt(Db.Scalar("INSERT INTO [Order].[Order] (CustomerID, OrderDate, [Sum]) VALUES (0, GETDATE(), 0); SELECT SCOPE_IDENTITY()")))
            End While
            ' Counting all orders before confirming lets the test show that the refused checkout
            ' wrote none.
            Dim before = CInt(Db.Scalar("SELECT COUNT(*) FROM [Order].[Order]"))
            site.Get("Design1/OrderConfirmation.aspx")
            site.Post(New Dictionary(Of String, String), "btnNextToShippingMethod")
            site.Post(New Dictionary(Of String, String) From {{"ShippingMethod", "1"}}, "btnNextToPaymentType")
            site.Post(New Dictionary(Of String, String) From {{"PaymentType", "Cash on delivery"}}, "btnNextToConfirmation")
            site.Post(New Dictionary(Of String, String), "btnConfirm")
            ' The refusal comes as a message in lblInfo and no order is created.
            Assert.Contains("полную версию", site.Label("lblInfo"))
            Assert.Equal(before, CInt(Db.Scalar("SELECT COUNT(*) FROM [Order].[Order]")))
        Finally
            ' Only the fillers are deleted, so orders that existed before the test stay.
            filler.ForEach(AddressOf Db.DeleteOrder)
        End Try
    End Sub

    ' Payment form and bills (job 11)

    <Fact>
    Public Sub PaymentFormCarriesOrderSumAndID()
        Dim site As New Site()
        Dim login = Register(site)
        AddContact(site)
        ' The currency list posts back on itself, so its own name is the event target. From here
        ' on, prices show in USD.
        site.Post(New Dictionary(Of String, String) From {{"cboCurrency", "USD"}}, eventTarget:="cboCurrency")
        AddToBasket(site, Mouse)
        Dim orderID = PlaceOrder(site, login, "1", "PayPal")
        Try
            Assert.EndsWith("GoToPayment.aspx", site.Url.AbsolutePath)
            Assert.Contains("action='https://www.paypal.com/cgi-bin/webscr'", site.Html)
            ' The PayPal form carries the order ID in its item name.
            Assert.Contains("value=""Order #" & orderID & """", site.Html)
            ' 600 rub. in the display currency the form names, at 30 rub. a dollar.
            Assert.Matches("name=amount value=20(\.00)?>", site.Html)
            Assert.Contains("name='currency_code' value=USD>", site.Html)
            Assert.Contains("Buy from PayPal", site.Html)
            ' Opening the payment page a second time shows no PayPal form.
            site.Get("Design1/GoToPayment.aspx")
            Assert.DoesNotContain("paypal.com", site.Html)
            ' The bill is in the bill module's currency, whatever the display currency was.
            site.Get("Design1/Bill.aspx")
            Assert.Equal("600.00 rub.", site.Label("lblsum"))
        Finally
            Db.DeleteOrder(orderID)
        End Try
    End Sub

    <Fact>
    Public Sub AuthorizeNetFormCarriesTheSumInTheDisplayCurrency()
        Dim site As New Site()
        Dim login = Register(site)
        AddContact(site)
        site.Post(New Dictionary(Of String, String) From {{"cboCurrency", "USD"}}, eventTarget:="cboCurrency")
        AddToBasket(site, Mouse)
        ' A temporary enabled payment type named Card online is added so that the checkout can
        ' choose it. The Finally removes it by that name.
        Db.Scalar("INSERT INTO [Order].[PaymentType] (Name, PaymentModuleID, Enabled, OrderIndex) VALUES ('Card online', 10, 1, 5)")
        ' The order ID is set before Try, so the Finally can pass it to Db.DeleteOrder even if
        ' PlaceOrder throws.
        Dim orderID = 0
        Try
            orderID = PlaceOrder(site, login, "1", "Card online")
            ' The amount is the same 600 rub. at 30 rub. a dollar, which is 20 in the currency the
            ' customer picked.
            Assert.Matches("value=20(\.00)? name=x_amount>", site.Html)
            Assert.Contains("value=USD name=x_currency_code>", site.Html)
        Finally
            Db.Scalar("DELETE FROM [Order].[PaymentType] WHERE Name = 'Card online'")
            Db.DeleteOrder(orderID)
        End Try
    End Sub

    <Fact>
    Public Sub BillsPrintTheOrderForPayer()
        Dim site As New Site()
        Dim login = Register(site)
        AddContact(site)
        AddToBasket(site, Mouse)
        ' The extra fields are the payer's company and INN for the invoice, posted with the
        ' confirmation. Shipping method 2 adds 300 rub., so 600 + 300 = 900 rub. is to pay.
        Dim orderID = PlaceOrder(site, login, "2", "Invoice", {{"txtCompnayName", "Horns and Hooves"}, {"txtINN", "7701234567"}})
        Try
            site.Get("Design1/Bill2.aspx")
            Assert.Equal(CStr(orderID), site.Label("lblOrderID"))
            Assert.Equal("Horns and Hooves", site.Label("lblBayerCompany"))
            Assert.Equal("7701234567", site.Label("lblBayerINN"))
            Assert.Equal("900.00 rub.", site.Label("lblTotalPriceToPay"))
            ' Prices include VAT: the sum in words is the sum to pay.
            Assert.Contains("num2str('900', 'str')", site.Html)
            Assert.Equal("Demo Bank", site.Label("lblBank"))
            ' Prices without VAT: VAT is charged on top and the words say the sum with it.
            Db.Scalar("UPDATE [Settings].[PaymentModuleSettings] SET SettingValue = 'False' WHERE ModuleID = 16 AND SettingName = 'Prices include VAT'")
            site.Get("Design1/Bill2.aspx")
            ' The VAT of 162 is 18 per cent of 900, and 900 + 162 = 1,062 rub. is to pay, the sum
            ' the words now repeat.
            Assert.Equal("162.00 rub.", site.Label("lblNDS"))
            Assert.Equal("1,062.00 rub.", site.Label("lblTotalPriceToPay"))
            Assert.Contains("num2str('1062', 'str')", site.Html)

            ' The other bill shows only the goods sum of 600 rub., without shipping.
            site.Get("Design1/Bill.aspx")
            Assert.Equal(CStr(orderID), site.Label("lblOrderID"))
            Assert.Contains("Anna Tester", site.Label("lblcustomer"))
            Assert.Equal("600.00 rub.", site.Label("lblsum"))
            Assert.Equal("044500001", site.Label("lblBIK"))
        Finally
            ' Restoring the setting in the Finally keeps later runs on prices that include VAT.
            Db.Scalar("UPDATE [Settings].[PaymentModuleSettings] SET SettingValue = 'True' WHERE ModuleID = 16 AND SettingName = 'Prices include VAT'")
            Db.DeleteOrder(orderID)
        End Try
    End Sub

    ' Newsletter (job 14)

    <Fact>
    Public Sub SubscribeActivateAndUnsubscribeWithReason()
        Dim email = Db.Unique() & "@example.com"
        Dim site As New Site()
        site.Get("Design1/Subscribe.aspx")
        ' An address that is not an email is not stored.
        site.Post(New Dictionary(Of String, String) From {{"ContentPlaceHolder1$txtEmail", "not-an-address"}}, "btnSubscribe")
        Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [dbo].[Subscribe] WHERE Email = @p0", "not-an-address")))

        site.Post(New Dictionary(Of String, String) From {{"ContentPlaceHolder1$txtEmail", email}}, "btnSubscribe")
        Assert.Contains("Reg success", site.Label("lblInfo"))
        ' The activation ID is read from the link in the last mail sent to this address.
        Dim code = Regex.Match(Db.Mails().Last(Function(m) m.To.Contains(email)).Body, "Subscribe\.aspx\?ID=(\d+)").Groups(1).Value
        site.Get("Design1/Subscribe.aspx?ID=" & code)
        Assert.Equal("Activated", site.Label("lblActivated"))
        Assert.True(CBool(Db.Scalar("SELECT [Enable] FROM [dbo].[Subscribe] WHERE Email = @p0", email)))

        ' Subscribing the same address again through the query string is refused as already
        ' registered.
        site.Get("Design1/Subscribe.aspx?EmailToSubscribe=" & email)
        Assert.Contains("Email already reg", site.Label("lblError"))

        site.Get("Design1/SubscribeDeactivate.aspx")
        ' The reason text ends with the unique address, so the LIKE below finds only this reason.
        site.Post(New Dictionary(Of String, String) From {{"txtEmailAdress", email}, {"txtDeactivateReason", "Too many letters " & email}}, "btnDeactivate")
        Assert.Contains("Email sent", site.Label("lblDeactivateReason"))
        Assert.Equal(1, CInt(Db.Scalar("SELECT COUNT(*) FROM [dbo].[SubscribeDeactivateReason] WHERE MessageText LIKE @p0", "%" & email)))
        ' Unsubscribing needs a second link mailed to the address. Following it removes the
        ' subscription row.
        code = Regex.Match(Db.Mails().Last(Function(m) m.To.Contains(email)).Body, "SubscribeDeactivate\.aspx\?ID=(\d+)").Groups(1).Value
        site.Get("Design1/SubscribeDeactivate.aspx?ID=" & code)
        Assert.Equal("Activated", site.Label("lblUnregSubscribeResult"))
        Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [dbo].[Subscribe] WHERE Email = @p0", email)))
    End Sub

    ' Feedback (job 15)

    <Fact>
    Public Sub FeedbackIsMailedToShopAndNeedsItsFields()
        Dim subject = "Question " & Db.Unique()
        Dim site As New Site()
        site.Get("Design1/Feedback.aspx")
        ' With an empty sender name, the form comes back with its send button and no mail with
        ' this subject is sent.
        site.Post(FeedbackFields("", subject), "btnSend")
        Assert.Contains("btnSend", site.Html)
        Assert.DoesNotContain(Db.Mails(), Function(m) m.Subject.StartsWith(subject))

        site.Post(FeedbackFields("Anna", subject), "btnSend")
        Assert.Contains("Message sent", site.Label("lblMessage"))
        Dim mail = Db.Mails().Last(Function(m) m.Subject.StartsWith(subject))
        Assert.Contains("shop@localhost", mail.To)
        Assert.Contains("Where is my parcel?", mail.Body)
        ' The sender's name and address appear HTML-encoded in the mail body.
        Assert.Contains("Anna &lt;anna@example.com&gt;", mail.Body)
    End Sub

    ' Product discussion and question (job 5)

    <Fact>
    Public Sub DiscussionPostNeedsTheFormCheckCodeAndIsMailed()
        Dim text = "Good mouse " & Db.Unique()
        Dim site As New Site()
        site.Get("Design1/Details.aspx?ProductID=" & Mouse & "&View=discuss")
        ' A wrong check code refuses the post and stores nothing.
        site.Post(New Dictionary(Of String, String) From {{"txtPOSTName", "Anna"}, {"txtPOSTText", text}, {"txtValid1", "1"}}, "btnPOSTSend")
        Assert.Contains("Wrong code", site.Label("LabelValid_ask"))
        Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [Catalog].[ProductDiscussion] WHERE [Text] = @p0", text)))

        ' The right code is read from the ValidShield1 label on the page itself.
        site.Post(New Dictionary(Of String, String) From {{"txtPOSTName", "Anna"}, {"txtPOSTText", text}, {"txtValid1", site.Label("ValidShield1")}}, "btnPOSTSend")
        Assert.Equal(1, CInt(Db.Scalar("SELECT COUNT(*) FROM [Catalog].[ProductDiscussion] WHERE [Text] = @p0 AND ProductID = @p1", text, Mouse)))
        Assert.Contains(text, site.Html)
        Dim mail = Db.Mails().Last(Function(m) m.To.Contains("shop@localhost") AndAlso m.Body.Contains(text))
        ' The mail's delete link deletes that message, and only once.
        Dim link = Regex.Match(mail.Body, "http://127\.0\.0\.1:8080/(Design1/DeleteMessage\.aspx\?MessID=\w+)").Groups(1).Value
        site.Get(link)
        Assert.Equal("The message was deleted.", site.Label("lblResult"))
        Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [Catalog].[ProductDiscussion] WHERE [Text] = @p0", text)))
        site.Get(link)
        Assert.StartsWith("No message was deleted", site.Label("lblResult"))
    End Sub

    <Fact>
    Public Sub ProductQuestionNeedsItsFieldsAndIsMailed()
        Dim text = "Is it wireless? " & Db.Unique()
        Dim site As New Site()
        site.Get("Design1/Details.aspx?ProductID=" & Mouse & "&View=question")
        ' With an empty name, even though the check code is right, the form stays on the page and
        ' nothing is mailed.
        site.Post(New Dictionary(Of String, String) From {{"txtQuesName", ""}, {"txtQuesEmail", "anna@example.com"}, {"txtQuesText", text}, {"txtValid_question", site.Label("ValidShield_Question")}}, "Button1")
        Assert.Contains("Button1", site.Html)
        Assert.DoesNotContain(Db.Mails(), Function(m) m.Body.Contains(text))

        site.Post(New Dictionary(Of String, String) From {{"txtQuesName", "Anna"}, {"txtQuesEmail", "anna@example.com"}, {"txtQuesText", text}, {"txtValid_question", site.Label("ValidShield_Question")}}, "Button1")
        Assert.Contains("Your question has been sent", site.Html)
        Assert.Contains(Db.Mails(), Function(m) m.To.Contains("shop@localhost") AndAlso m.Body.Contains(text) AndAlso m.Body.Contains("anna@example.com"))
    End Sub

    ' Steps the jobs share

    Private Shared Function RegistrationFields(login As String, password As String, again As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"txtLogin", login}, {"txtPassword", password}, {"txtPasswordAgain", again},
            {"txtFirstName", "Anna"}, {"txtLastName", "Tester"}, {"ContentPlaceHolder1$txtEmail", "anna@example.com"}}
    End Function

    ''' <summary>Registers a new customer (password secret1) on the given site, which is then signed in.</summary>
    Private Shared Function Register(site As Site) As String
        ' Db.Unique gives a login that no other run has used.
        Dim login = Db.Unique()
        site.Get("Design1/Registration.aspx")
        site.Post(RegistrationFields(login, "secret1", "secret1"), "btnRegister")
        Return login
    End Function

    Private Shared Sub SignIn(site As Site, login As String, password As String)
        ' The login form is posted from the feedback page. It lives in the master page, which is
        ' why its fields carry the ctl00$ names.
        site.Get("Design1/Feedback.aspx")
        site.Post(New Dictionary(Of String, String) From {{"ctl00$txtLogin", login}, {"ctl00$txtPassword", password}}, "ctl00$btnLogin")
    End Sub

    Private Shared Sub AddToBasket(site As Site, productID As String, Optional amount As String = "1")
        site.Get("Design1/Details.aspx?ProductID=" & productID)
        ' An image button sends its click as the .x and .y fields of its name, which site.Field
        ' reads from the page.
        Dim button = site.Field("imgbtnAddToBasket")
        site.Post(New Dictionary(Of String, String) From {{"txtAmount", amount}, {button & ".x", "1"}, {button & ".y", "1"}})
    End Sub

    Private Shared Sub AddContact(site As Site, Optional name As String = "Anna Tester")
        site.Get("Design1/MyAccount.aspx?View=addressbook")
        ' The first post opens an empty contact form, and the second post saves it.
        site.Post(New Dictionary(Of String, String), "btnAddNewContact")
        site.Post(New Dictionary(Of String, String) From {{"txtContactName", name}, {"cboCountry", "Russia"}, {"txtContactCity", "Moscow"},
            {"txtContactAddress", "Lenina 1"}, {"txtContactPhone", "123-45-67"}, {"txtContactEmail", "anna@example.com"}}, "btnAddChangeContact")
    End Sub

    Private Shared Function PasswordFields(old As String, password As String, again As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"txtOldPassword", old}, {"txtNewPassword", password}, {"txtNewPasswordConfirm", again}}
    End Function

    Private Shared Function FeedbackFields(name As String, subject As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"txtSenderName", name}, {"ContentPlaceHolder1$txtEmail", "anna@example.com"}, {"txtSubject", subject}, {"txtMessage", "Where is my parcel?"}}
    End Function

    ''' <summary>Goes through the checkout from the contact step (the base contact) and confirms; returns the new order's ID.</summary>
    Private Shared Function PlaceOrder(site As Site, login As String, shippingMethod As String, paymentType As String, Optional extra As String(,) = Nothing) As Integer
        site.Get("Design1/OrderConfirmation.aspx")
        site.Post(New Dictionary(Of String, String), "btnNextToShippingMethod")
        site.Post(New Dictionary(Of String, String) From {{"ShippingMethod", shippingMethod}}, "btnNextToPaymentType")
        site.Post(New Dictionary(Of String, String) From {{"PaymentType", paymentType}}, "btnNextToConfirmation")
        Dim fields As New Dictionary(Of String, String)
        ' With no extra fields the loop runs from 0 to -1, that is, not at all. Otherwise each row
        ' of extra gives a field name in column 0 and its value in column 1.
        For i = 0 To If(extra Is Nothing, -1, extra.GetLength(0) - 1)
            fields(extra(i, 0)) = extra(i, 1)
        Next
        site.Post(fields, "btnConfirm")
        ' Each caller places orders only for its own new customer, so that customer's highest
        ' order ID is the order just confirmed.
        Return CInt(Db.Scalar("SELECT MAX(OrderID) FROM [Order].[Order] WHERE CustomerID = @p0", CustomerID(login)))
    End Function

    Private Shared Function CustomerID(login As String) As Integer
        ' Looks up the database ID of the customer with the given login.
        Return CInt(Db.Scalar("SELECT ID FROM [Customers].[Customer] WHERE Login = @p0", login))
    End Function
End Class
