Imports System.Net
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' The administration area through the running site: login and refusal (job 18), dashboard (19), settings,
''' currencies, countries and mail templates (25), SQL console (33), activation (34), about pages (35),
''' shipping methods (26), payment methods (27) and order-price discounts (28). The admin's password is
''' admin123, the debug account is superadmin / superadmin123 (named by the tests). What a test changes is put
''' back after it; the tests run alone, as they change what the storefront shows.
''' </summary>
<Collection("Storefront settings")>
Public Class AdminCoreTests

    ' Login and refusal (job 18)

    <Fact>
    Public Sub AdminLogsInByPasswordAndAWrongPasswordIsRefused()
        ' An unsigned Site opens the storefront's admin login page.
        Dim site As New Site()
        site.Get("Design1/admin.aspx")
        site.Post(New Dictionary(Of String, String) From {{"txtPassword", "wrong"}}, "btnLogIn")
        ' A wrong password keeps the visitor on the login page with an error, rather than
        ' redirecting.
        Assert.EndsWith("/Design1/admin.aspx", site.Url.AbsolutePath)
        Assert.Equal("Wrong password.", site.Label("lblWrongPassword"))
        ' The right password redirects to the admin dashboard, which shows the shop name and the
        ' grey logo.
        site.Post(New Dictionary(Of String, String) From {{"txtPassword", "admin123"}}, "btnLogIn")
        Assert.EndsWith("/admin/default.aspx", site.Url.AbsolutePath)
        Assert.Equal("Demo Shop", site.Label("lblShopName"))
        Assert.Contains("images/logo_grey.gif", site.Html)
        ' A plain admin login must not show the debug-mode text.
        Assert.DoesNotContain("Режим отладки", site.Html)
        ' The login cookie must not contain the password value stored for the admin.
        Assert.DoesNotContain(CStr(Db.Scalar("SELECT Password FROM [Customers].[Customer] WHERE Login = 'admin'")), site.Cookie("ShopCustomer"))
    End Sub

    <Fact>
    Public Sub DebugAccountLogsInInDebugMode()
        ' SignIn takes the debug account's password here instead of the admin's. The dashboard
        ' then shows debug mode, the red logo and a link to the SQL console.
        Dim site = New Site().SignIn("superadmin123")
        Assert.EndsWith("/admin/default.aspx", site.Url.AbsolutePath)
        Assert.Contains("Режим отладки", site.Label("lblIsDebug"))
        Assert.Contains("images/logo_red.gif", site.Html)
        Assert.Contains("SQLexec.aspx", site.Html)
    End Sub

    <Fact>
    Public Sub ShopperAndLoggedOutAdminAreSentToAccessDenied()
        ' An anonymous visitor is sent to the storefront's access-denied page for any admin page.
        Dim shopper As New Site()
        shopper.Get("admin/CommonSettings.aspx")
        Assert.EndsWith("/Design1/AccessDenied.aspx", shopper.Url.AbsolutePath)
        ' The catalogue's category popup too, that would add a category.
        shopper.Get("admin/m_Category.aspx?CategoryID=0")
        Assert.EndsWith("/Design1/AccessDenied.aspx", shopper.Url.AbsolutePath)

        ' A plain admin does not get the SQL console link, which the debug account does get.
        Dim admin = New Site().SignIn()
        Assert.DoesNotContain("SQLexec.aspx", admin.Html)
        ' lnkExit logs the admin out, and after that the same session is denied the dashboard.
        admin.Post(New Dictionary(Of String, String), eventTarget:=admin.Target("lnkExit"))
        admin.Get("admin/default.aspx")
        Assert.EndsWith("/Design1/AccessDenied.aspx", admin.Url.AbsolutePath)
    End Sub

    ' Dashboard (job 19)

    <Fact>
    Public Sub DashboardCountsAndSumsTheShop()
        Dim site = New Site().SignIn()
        ' Each counter label must equal the matching count as plain text. Count turns the query
        ' result into a string, so 12 compares with "12".
        Assert.Equal(Count("SELECT COUNT(*) FROM [Catalog].[Product]"), site.Label("lblCommonProductsCOUNT"))
        Assert.Equal(Count("SELECT COUNT(*) FROM [Catalog].[Category]"), site.Label("lblProductCategoryCOUNT"))
        Assert.Equal(Count("SELECT COUNT(*) FROM [Customers].[Customer]"), site.Label("lblRegUserCOUNT"))
        Assert.Equal(Count("SELECT COUNT(*) FROM [Catalog].[Currency]"), site.Label("lblCurrencyCount"))
        Assert.Equal(Count("SELECT COUNT(*) FROM [Order].[PaymentType] WHERE Enabled = 1"), site.Label("lblPaymentMethodCount"))
        Assert.Equal(Count("SELECT COUNT(*) FROM [Order].[ShippingMethod] WHERE Enabled = 1"), site.Label("lblShippingMethodCount"))
        Assert.Equal(Count("SELECT COUNT(*) FROM [Order].[Order]"), site.Label("lblAllOrdersCOUNT"))
        ' ISNULL turns an empty order table into a sum of 0.
        Dim sum = CDec(Db.Scalar("SELECT ISNULL(SUM([Sum]), 0) FROM [Order].[Order]"))
        ' The sum is shown in en-US grouping with no decimals, inside brackets, followed by the
        ' currency text: 12345.4 is rendered as "(12,345 руб.)".
        Assert.Equal("(" & sum.ToString("#,##0", Globalization.CultureInfo.GetCultureInfo("en-US")) & " руб.)", site.Label("lblSUMAllOrders"))
        Assert.Equal("http://127.0.0.1:8080/Design1", site.Label("lblShopURL"))
        ' No label may print a raw Boolean such as "(False)".
        Assert.DoesNotContain("(False)", site.Html)
    End Sub

    ' Settings, currencies, countries, mail templates (job 25)

    <Fact>
    Public Sub ShopSettingNeedsTheShopUrlAndIsSavedAndReadBack()
        Dim site = New Site().SignIn()
        site.Get("admin/CommonSettings.aspx")
        ' Input reads the text box's value from the page, and the form has to start out with the
        ' shop's current name.
        Assert.Equal("Demo Shop", site.Input("txtShopName"))
        Try
            ' TextBox1 holds the shop URL. Sending it empty must refuse the save, so the name in
            ' the database keeps its old value.
            site.Submit(New Dictionary(Of String, String) From {{"TextBox1", ""}, {"txtShopName", "Nameless"}}, "Button1")
            Assert.Equal("No URL", site.Label("lblError"))
            Assert.Equal("Demo Shop", Setting("ShopName"))
            ' The form is reloaded so that the next Submit starts from a fresh page rather than
            ' from the refused one.
            site.Get("admin/CommonSettings.aspx")
            site.Submit(New Dictionary(Of String, String) From {{"txtShopName", "Demo Shop Two"}}, "Button1")
            Assert.Equal("Changes saved", site.Label("lblError"))
            ' A good save writes the name to the settings table. The settings form and the
            ' dashboard heading both read it back.
            Assert.Equal("Demo Shop Two", Setting("ShopName"))
            site.Get("admin/CommonSettings.aspx")
            Assert.Equal("Demo Shop Two", site.Input("txtShopName"))
            site.Get("admin/default.aspx")
            Assert.Equal("Demo Shop Two", site.Label("lblShopName"))
        Finally
            ' Restores the name straight in the database, whatever the assertions did.
            Db.Scalar("UPDATE [Settings].[Settings] SET [Value] = 'Demo Shop' WHERE [Name] = 'ShopName'")
        End Try
    End Sub

    <Fact>
    Public Sub CurrencyIsAddedEditedAndChecked()
        Dim site = New Site().SignIn()
        site.Get("admin/Currencies.aspx")
        ' LinkButton1 opens the insert form, and DetailsFields fills its first four boxes in page
        ' order: name, symbol, rate and ISO code.
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("LinkButton1"))
        ' The three refusals each break one field in turn: an empty name, a rate of "45x", then a
        ' four-letter ISO code.
        Click(site, "Insert", DetailsFields(site, "", "£", "45", "GBP"))
        Assert.Equal("No name", site.Label("Message"))
        Click(site, "Insert", DetailsFields(site, "Pound", "£", "45x", "GBP"))
        Assert.Equal("Not number", site.Label("Message"))
        Click(site, "Insert", DetailsFields(site, "Pound", "£", "45", "GBPX"))
        Assert.Equal("ISO 3 more", site.Label("Message"))
        ' "GBP%" also matches the refused "GBPX", so this proves that none of the three attempts
        ' was saved.
        Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [Catalog].[Currency] WHERE CurrencyISO3 LIKE 'GBP%'")))
        Try
            Click(site, "Insert", DetailsFields(site, "Pound", "£", "45", "GBP"))
            Assert.Equal(45D, CDec(Db.Scalar("SELECT CurrencyValue FROM [Catalog].[Currency] WHERE CurrencyISO3 = 'GBP'")))
            ' Editing follows the grid's own steps: select the row, click Edit, then post Update
            ' with the new rate.
            SelectRow(site, "Pound")
            Click(site, "Edit")
            Click(site, "Update", DetailsFields(site, "Pound", "£", "47.5", "GBP"))
            Assert.Equal(47.5D, CDec(Db.Scalar("SELECT CurrencyValue FROM [Catalog].[Currency] WHERE CurrencyISO3 = 'GBP'")))
            ' The grid shows the rate with four decimals, so 47.5 appears as 47.5000.
            Assert.Contains("47.5000", site.Html)
        Finally
            Db.Scalar("DELETE FROM [Catalog].[Currency] WHERE CurrencyISO3 = 'GBP'")
        End Try
    End Sub

    <Fact>
    Public Sub CountryIsAddedAndItsCodesAreChecked()
        Dim site = New Site().SignIn()
        site.Get("admin/Country.aspx")
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("LinkButton1"))
        ' The second field is the two-letter code and the third the three-letter code. An overlong
        ' value in either is refused with its own message.
        Click(site, "Insert", DetailsFields(site, "Italy", "ITA", "ITA"))
        Assert.Equal("ISO 2 more", site.Label("Message"))
        Click(site, "Insert", DetailsFields(site, "Italy", "IT", "ITAL"))
        Assert.Equal("ISO 3 more", site.Label("Message"))
        ' No refused attempt may have written a row.
        Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [Customers].[Country] WHERE CountryName = 'Italy'")))
        Try
            Click(site, "Insert", DetailsFields(site, "Italy", "IT", "ITA"))
            Assert.Equal("ITA", CStr(Db.Scalar("SELECT CountryISO3 FROM [Customers].[Country] WHERE CountryName = 'Italy'")))
            Assert.Contains(">Italy<", site.Html)
        Finally
            Db.Scalar("DELETE FROM [Customers].[Country] WHERE CountryName = 'Italy'")
        End Try
    End Sub

    <Fact>
    Public Sub MailTemplateIsEditedAndUsedByTheFeedbackMail()
        ' The template's old text is kept so that the Finally block can put it back.
        Dim old = CStr(Db.Scalar("SELECT FormatText FROM [Settings].[MailFormat] WHERE FormatType = 8"))
        Dim site = New Site().SignIn()
        site.Get("admin/MailFormat.aspx")
        SelectRow(site, "Feedback")
        ' The details view shows the template text HTML-encoded, so the search is made with
        ' encoded text.
        Assert.Contains(WebUtility.HtmlEncode(old), site.Html)
        Try
            ' A non-numeric sort order refuses the whole update.
            Click(site, "Update", New Dictionary(Of String, String) From {{"txtSortOrderItemTemplate", "first"}})
            Assert.Equal("Sort order must be an integer", site.Label("Message"))
            ' The Guid makes the text unique, so a matching mail can only have come from this
            ' run's template.
            Dim text = "<p>Feedback (edited " & Guid.NewGuid().ToString("N") & ")</p>"
            Click(site, "Update", New Dictionary(Of String, String) From {{"txtSortOrderItemTemplate", "1"}, {"txtFormatText", text}})
            Assert.Equal(text, CStr(Db.Scalar("SELECT FormatText FROM [Settings].[MailFormat] WHERE FormatType = 8")))

            Dim shop As New Site()
            shop.Get("Design1/Feedback.aspx")
            ' An anonymous shopper sends the feedback form. The e-mail box is addressed by its
            ' full control name.
            shop.Post(New Dictionary(Of String, String) From {{"txtSenderName", "Anna"}, {"ctl00$ContentPlaceHolder1$txtEmail", "anna@example.com"}, {"txtSubject", "Template"}, {"txtMessage", "Hello"}}, "btnSend")
            ' The mail body must contain the edited template, which shows the feedback mail reads
            ' the template when it sends.
            Assert.Contains(Db.Mails(), Function(m) m.Body.Contains(text))
        Finally
            ' Restores both the text and the sort order that the update wrote.
            Db.Scalar("UPDATE [Settings].[MailFormat] SET FormatText = @p0, SortOrder = 1 WHERE FormatType = 8", old)
        End Try
    End Sub

    ' SQL console (job 33)

    <Fact>
    Public Sub SqlConsoleIsForTheDebugAccountOnly()
        Dim admin = New Site().SignIn()
        admin.Get("admin/SQLexec.aspx")
        ' A plain admin who opens the console is redirected to the dashboard.
        Assert.EndsWith("/admin/default.aspx", admin.Url.AbsolutePath)

        Dim site = New Site().SignIn("superadmin123")
        site.Get("admin/SQLexec.aspx")
        ' The console asks for its own login. Until it succeeds, the query box TextBox1 is not
        ' rendered.
        site.Post(New Dictionary(Of String, String) From {{"txtlogin", "superadmin"}, {"txtPWD", "wrong"}}, "Button2")
        Assert.DoesNotContain("TextBox1", site.Html)
        site.Post(New Dictionary(Of String, String) From {{"txtlogin", "superadmin"}, {"txtPWD", "superadmin123"}}, "Button2")
        ' CheckBox1 is posted ticked with a SELECT, and the result comes back as an HTML table
        ' cell.
        site.Post(New Dictionary(Of String, String) From {{"TextBox1", "SELECT [Value] FROM [Settings].[Settings] WHERE [Name] = 'CatalogName'"}, {"CheckBox1", "on"}}, "Button1")
        Assert.Contains("<td>Demo Shop catalogue</td>", site.Html)
        site.Post(New Dictionary(Of String, String) From {{"TextBox1", "SELECT * FROM NoSuchTable"}, {"CheckBox1", "on"}}, "Button1")
        ' A failing query shows the database error, which names the missing table, in lblError.
        Assert.Contains("NoSuchTable", site.Label("lblError"))
    End Sub

    ' Activation and trial (job 34)

    <Fact>
    Public Sub ActivationCodeIsRefusedAndTheTrialKept()
        Dim site = New Site().SignIn()
        site.Get("admin/Activation.aspx")
        ' A made-up code must leave the admin on the activation page with its form still shown.
        site.Post(New Dictionary(Of String, String) From {{"txtActivateCode", "ABCD-EFGH-1234"}}, "Button6")
        Assert.EndsWith("/admin/Activation.aspx", site.Url.AbsolutePath)
        Assert.Contains("txtActivateCode", site.Html)
        ' The grey logo means the shop is still in trial. The debug account's logo is red.
        Assert.Contains("images/logo_grey.gif", site.Html)
        Assert.Equal("", Setting("VAcurrent"))
    End Sub

    ' About pages (job 35)

    <Fact>
    Public Sub AboutPagesOpenForTheAdminOnly()
        Dim site = New Site().SignIn()
        ' Each about page is checked by its h1 heading.
        site.Get("admin/adevabout.aspx")
        Assert.Contains("<h1>About system</h1>", site.Html)
        site.Get("admin/about.aspx")
        Assert.Contains("<h1>About site</h1>", site.Html)
        site.Get("admin/adev.aspx")
        Assert.Contains("<h1>Copyrights</h1>", site.Html)
        Dim shopper As New Site()
        ' An anonymous shopper is denied even the about pages.
        shopper.Get("admin/adevabout.aspx")
        Assert.EndsWith("/Design1/AccessDenied.aspx", shopper.Url.AbsolutePath)
    End Sub

    ' Shipping methods (job 26)

    <Fact>
    Public Sub ShippingPricesAreSavedAndUsedByTheCheckout()
        Dim site = New Site().SignIn()
        ' The fixed-price page is reached through the admin menu's postback. MenuItem finds that
        ' item's argument by its text.
        site.Post(New Dictionary(Of String, String) From {{"__EVENTARGUMENT", MenuItem(site, "Fixed price")}}, eventTarget:=site.Target("Menu1"))
        Assert.EndsWith("/admin/ShippingMethod_FixedPrice.aspx", site.Url.AbsolutePath)
        ' The fixed price starts at 300, the value the Finally block restores.
        Assert.Equal("300", site.Input("txtFixedShippingPrice"))
        Try
            site.Submit(New Dictionary(Of String, String) From {{"txtFixedShippingPrice", "350"}}, "btnSave")
            site.Get("admin/ShippingMethod_PerKG.aspx")
            ' The price per kg is set to 60 on its own module page.
            site.Submit(New Dictionary(Of String, String) From {{"txt1kgPrice", "60"}}, "btnSave")
            site.Get("admin/ShippingMethod_FixedPrice.aspx")
            Assert.Equal("350", site.Input("txtFixedShippingPrice"))

            ' The admin is a customer too: his basket (a mouse, 0.1 kg) at the checkout's shipping step.
            Dim shop = Customer()
            ' The checkout is walked up to the shipping step. The admin's basket holds a single
            ' mouse.
            shop.Get("Design1/OrderConfirmation.aspx")
            shop.Post(New Dictionary(Of String, String), "btnNextToShippingMethod")
            ' The courier uses the fixed price, so it costs 350.
            Assert.Contains("Courier</b>  - 350.00 rub.", shop.Html)
            ' Post is charged per kg: 60 per kg times 0.1 kg gives 6.00.
            Assert.Contains("Post</b>  - 6.00 rub.", shop.Html)
        Finally
            ' Restores module 2's fixed price to 300 and module 3's price per kg to 50, and
            ' empties the admin's pending order.
            Db.Scalar("UPDATE [Settings].[ShippingModuleSettings] SET SettingValue = '300' WHERE ModuleID = 2; UPDATE [Settings].[ShippingModuleSettings] SET SettingValue = '50' WHERE ModuleID = 3; DELETE FROM [Order].[TempOrder] WHERE CustomerID = 1")
        End Try
    End Sub

    <Fact>
    Public Sub ShippingMethodAndModuleAreSwitchedOff()
        Dim site = New Site().SignIn()
        site.Get("admin/shippingmethod.aspx")
        Try
            ' The Enabled checkbox is the fourth field of the details view, index 3. Leaving it
            ' out of the post switches Express off.
            SelectRow(site, "Express")
            Click(site, "Edit")
            Click(site, "Update", uncheck:={DetailsInputs(site)(3)})
            Assert.False(CBool(Db.Scalar("SELECT Enabled FROM [Order].[ShippingMethod] WHERE Name = 'Express'")))
            ' A module switched off hands its shipping methods to the no-charge module.
            site.Get("admin/ShippingMethod_PerKG.aspx")
            ' The per-kg module is saved with its enabled box unticked.
            site.Submit(New Dictionary(Of String, String), "btnSave", uncheck:={"chkModuleEnabled"})
            Assert.False(CBool(Db.Scalar("SELECT Enabled FROM [Settings].[ShippingModule] WHERE ModuleID = 3")))
            ' Post, which belonged to module 3, is moved to module 1.
            Assert.Equal(1, CInt(Db.Scalar("SELECT ShippingModuleID FROM [Order].[ShippingMethod] WHERE Name = 'Post'")))
            ' The module list still names the switched-off module.
            Assert.Contains(">Price per kg<", site.Html)
        Finally
            ' Switches Express and module 3 back on and hands Post back to module 3.
            Db.Scalar("UPDATE [Order].[ShippingMethod] SET Enabled = 1 WHERE Name = 'Express'; UPDATE [Settings].[ShippingModule] SET Enabled = 1 WHERE ModuleID = 3; UPDATE [Order].[ShippingMethod] SET ShippingModuleID = 3 WHERE Name = 'Post'")
        End Try
    End Sub

    ' Payment methods (job 27)

    <Fact>
    Public Sub PaymentModuleSettingIsSavedAndUsedByThePaymentForm()
        Dim site = New Site().SignIn()
        ' order starts at 0 for the Finally block's DeleteOrder call. The module's enabled flag is
        ' read first so that it can be put back as it was.
        Dim order = 0, enabled = Db.Scalar("SELECT Enabled FROM [Settings].[PaymentModule] WHERE ModuleID = 6")
        Try
            site.Post(New Dictionary(Of String, String) From {{"__EVENTARGUMENT", MenuItem(site, "PayPal")}}, eventTarget:=site.Target("Menu1"))
            Assert.EndsWith("/admin/PaymentMethods_PayPal.aspx", site.Url.AbsolutePath)
            ' The account e-mail is saved with the module ticked on, and the payment menu then
            ' marks the module as enabled.
            site.Submit(New Dictionary(Of String, String) From {{"txtEmail", "pay@example.com"}, {"chkModuleEnabled", "on"}}, "btnSave")
            ' ModuleSetting reads the stored value by module number and setting name.
            Assert.Equal("pay@example.com", ModuleSetting(6, "PayPal e-mail"))
            Assert.Contains("PayPal (Enabled)", site.Html)
            site.Get("admin/PaymentMethods_PayPal.aspx")
            Assert.Equal("pay@example.com", site.Input("txtEmail"))

            ' The admin as a customer pays his order with PayPal: the form names the saved account.
            Dim shop = Customer()
            shop.Get("Design1/OrderConfirmation.aspx")
            shop.Post(New Dictionary(Of String, String), "btnNextToShippingMethod")
            ' Shipping method 1 and the payment type are posted by value, step by step, before the
            ' order is confirmed.
            shop.Post(New Dictionary(Of String, String) From {{"ShippingMethod", "1"}}, "btnNextToPaymentType")
            shop.Post(New Dictionary(Of String, String) From {{"PaymentType", "PayPal"}}, "btnNextToConfirmation")
            shop.Post(New Dictionary(Of String, String), "btnConfirm")
            ' The admin's newest order is read before the assertions so that the Finally block can
            ' delete it even if they fail. ISNULL gives 0 when there is none.
            order = CInt(Db.Scalar("SELECT ISNULL(MAX(OrderID), 0) FROM [Order].[Order] WHERE CustomerID = 1"))
            Assert.EndsWith("/Design1/GoToPayment.aspx", shop.Url.AbsolutePath)
            ' The payment form carries the saved account in its business field.
            Assert.Contains("name='business' value='pay@example.com'", shop.Html)
        Finally
            Db.DeleteOrder(order)
            Db.Scalar("DELETE FROM [Order].[TempOrder] WHERE CustomerID = 1")
            ' Restores the account e-mail and the module's enabled flag as read at the start.
            Db.Scalar("UPDATE [Settings].[PaymentModuleSettings] SET SettingValue = 'shop@localhost' WHERE ModuleID = 6; UPDATE [Settings].[PaymentModule] SET Enabled = @p0 WHERE ModuleID = 6", enabled)
        End Try
    End Sub

    <Fact>
    Public Sub BillModuleSettingsAreSavedAndPrintedOnTheBill()
        Dim site = New Site().SignIn()
        Dim order = 0
        Try
            site.Post(New Dictionary(Of String, String) From {{"__EVENTARGUMENT", MenuItem(site, "Bill")}}, eventTarget:=site.Target("Menu1"))
            Assert.EndsWith("/admin/PaymentMethods_Bill.aspx", site.Url.AbsolutePath)
            ' The bill module's form starts with the bank name that the Finally block restores.
            Assert.Equal("Demo Bank", site.Input("txtBankName"))
            site.Submit(New Dictionary(Of String, String) From {{"txtBankName", "Second Bank"}, {"txtBIK", "044500002"}}, "btnSave")
            Assert.Equal("Second Bank", ModuleSetting(1, "Bank name"))
            ' Saving changes only the fields that were posted. The company name keeps its value.
            Assert.Equal("Demo Shop Ltd.", ModuleSetting(1, "Company name"))

            ' The admin as a customer orders, and his bill names the new bank.
            Dim shop = Customer()
            shop.Get("Design1/OrderConfirmation.aspx")
            shop.Post(New Dictionary(Of String, String), "btnNextToShippingMethod")
            shop.Post(New Dictionary(Of String, String) From {{"ShippingMethod", "1"}}, "btnNextToPaymentType")
            shop.Post(New Dictionary(Of String, String) From {{"PaymentType", "Cash on delivery"}}, "btnNextToConfirmation")
            shop.Post(New Dictionary(Of String, String), "btnConfirm")
            ' As in the test above, the order is read at once so that it can be deleted in any
            ' case.
            order = CInt(Db.Scalar("SELECT ISNULL(MAX(OrderID), 0) FROM [Order].[Order] WHERE CustomerID = 1"))
            shop.Get("Design1/Bill.aspx")
            ' The bill prints the bank name and BIK that were just saved.
            Assert.Equal("Second Bank", shop.Label("lblBankName"))
            Assert.Equal("044500002", shop.Label("lblBIK"))
        Finally
            Db.DeleteOrder(order)
            Db.Scalar("DELETE FROM [Order].[TempOrder] WHERE CustomerID = 1")
            ' Restores the two changed settings by module and name.
            Db.Scalar("UPDATE [Settings].[PaymentModuleSettings] SET SettingValue = 'Demo Bank' WHERE ModuleID = 1 AND SettingName = 'Bank name'; UPDATE [Settings].[PaymentModuleSettings] SET SettingValue = '044500001' WHERE ModuleID = 1 AND SettingName = 'BIK'")
        End Try
    End Sub

    <Fact>
    Public Sub PaymentTypeIsAddedForAModule()
        Dim site = New Site().SignIn()
        site.Get("admin/default3.aspx")
        ' LinkButton1 opens the insert form for a payment type.
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("LinkButton1"))
        Try
            Dim fields = DetailsFields(site, "Card", "Pay by card.")
            ' The module drop-down is set after the name and description are filled, overriding
            ' whatever the form would post.
            fields("ddlModule") = "8"
            Click(site, "Insert", fields)
            Assert.Equal(8, CInt(Db.Scalar("SELECT PaymentModuleID FROM [Order].[PaymentType] WHERE Name = 'Card'")))
            ' The grid names the module the new type belongs to.
            Assert.Contains("<td>2checkout</td>", site.Html)
        Finally
            Db.Scalar("DELETE FROM [Order].[PaymentType] WHERE Name = 'Card'")
        End Try
    End Sub

    ' Order-price discounts (job 28)

    <Fact>
    Public Sub PriceRangeDiscountIsAddedAndChecked()
        Dim site = New Site().SignIn()
        site.Get("admin/Discount_PriceRange.aspx")
        ' The grid shows the existing range 50000 with its 3 percent discount, both to two
        ' decimals.
        Assert.Contains("<td>50000.00</td><td>3.00</td>", site.Html)
        ' Each refusal breaks one number: first the price range, then the percent.
        Click(site, "Insert", DetailsFields(site, "lots", "7"))
        Assert.Equal("No numeric price range", site.Label("Message"))
        Click(site, "Insert", DetailsFields(site, "200000", "seven"))
        Assert.Equal("No numeric percent discount", site.Label("Message"))
        Try
            Click(site, "Insert", DetailsFields(site, "200000", "7"))
            Assert.Equal(7D, CDec(Db.Scalar("SELECT PercentDiscount FROM [Order].[OrderPriceDiscount] WHERE PriceRange = 200000")))
            ' The saved discount appears as a new grid row in the same format.
            Assert.Contains("<td>200000.00</td><td>7.00</td>", site.Html)
        Finally
            Db.Scalar("DELETE FROM [Order].[OrderPriceDiscount] WHERE PriceRange = 200000")
        End Try
    End Sub

    ' Steps the tests share

    ''' <summary>The admin signed in on the storefront, with a mouse in his basket.</summary>
    Private Shared Function Customer() As Site
        Dim shop As New Site()
        ' The shopper logs in through the login box that the feedback page shows.
        shop.Get("Design1/Feedback.aspx")
        shop.Post(New Dictionary(Of String, String) From {{"txtLogin", "admin"}, {"txtPassword", "admin123"}}, "btnLogin")
        shop.Get("Design1/Details.aspx?ProductID=IDP0000006")
        ' Field returns the posted name of the add-to-basket image button.
        Dim button = shop.Field("imgbtnAddToBasket")
        ' An image button counts as clicked when its name.x and name.y coordinates are posted, so
        ' no button argument is given.
        shop.Post(New Dictionary(Of String, String) From {{"txtAmount", "1"}, {button & ".x", "1"}, {button & ".y", "1"}})
        Return shop
    End Function

    ''' <summary>Clicks the grid or details view link with the given text, the form posted as it stands, changed by the given fields.</summary>
    Private Shared Sub Click(site As Site, text As String, Optional fields As Dictionary(Of String, String) = Nothing, Optional uncheck As String() = Nothing)
        ' Decoding turns the &#39; quotes into plain apostrophes, so the regex can capture the
        ' postback target and argument. The link text is escaped, so characters such as "$" in it
        ' match as themselves.
        Dim link = Regex.Match(WebUtility.HtmlDecode(site.Html), "__doPostBack\('([^']*)','([^']*)'\)"">" & Regex.Escape(text) & "</a>")
        ' A missing fields argument becomes an empty dictionary. No button is named, because the
        ' click travels in the event target and argument.
        site.Submit(If(fields, New Dictionary(Of String, String)), Nothing, uncheck, link.Groups(1).Value, link.Groups(2).Value)
    End Sub

    ''' <summary>Selects the grid row whose first column shows the given text.</summary>
    Private Shared Sub SelectRow(site As Site, text As String)
        ' The Select$n link has to sit in the cell just before the cell holding the text, which is
        ' how each row is matched to its text.
        Dim link = Regex.Match(WebUtility.HtmlDecode(site.Html), "__doPostBack\('([^']*)','(Select\$\d+)'\)"">[^<]*</a></td><td>" & Regex.Escape(text) & "<")
        site.Post(New Dictionary(Of String, String) From {{"__EVENTARGUMENT", link.Groups(2).Value}}, eventTarget:=link.Groups(1).Value)
    End Sub

    ''' <summary>The postback argument of the admin menu item whose text starts with the given text.</summary>
    Private Shared Function MenuItem(site As Site, text As String) As String
        ' Finds the anchor whose target ends in Menu1 and whose text begins with the given text,
        ' and returns its argument.
        Return Regex.Match(WebUtility.HtmlDecode(site.Html), "__doPostBack\('[^']*Menu1','([^']*)'\)[^>]*>" & Regex.Escape(text)).Groups(1).Value
    End Function

    ''' <summary>The names of the fields of the page's details view, in order.</summary>
    Private Shared Function DetailsInputs(site As Site) As List(Of String)
        ' Takes the first table whose id ends in "_DetailsView" and one digit, up to the first
        ' closing table tag after it.
        Dim details = Regex.Match(site.Html, "<table[^>]*id=""[^""]*_DetailsView\d"".*?</table>", RegexOptions.Singleline).Value
        ' Hidden boxes, checkboxes and drop-downs are listed in page order, so index 3 in the
        ' shipping test means the fourth field.
        Return Regex.Matches(details, "<(?:input|textarea|select)\b[^>]*name=""([^""]*)""").Select(Function(m) m.Groups(1).Value).ToList()
    End Function

    ''' <summary>The details view's first fields filled with the given values.</summary>
    Private Shared Function DetailsFields(site As Site, ParamArray values As String()) As Dictionary(Of String, String)
        Dim names = DetailsInputs(site)
        ' The values are paired with the first names: passing three values fills the first three
        ' fields. More values than fields, or two equal names, make the call throw.
        Return Enumerable.Range(0, values.Length).ToDictionary(Function(i) names(i), Function(i) values(i))
    End Function

    Private Shared Function Count(sql As String) As String
        ' The result is returned as text so that it can be compared with label text directly.
        Return CStr(Db.Scalar(sql))
    End Function

    Private Shared Function Setting(name As String) As String
        ' The name is passed as a parameter.
        Return CStr(Db.Scalar("SELECT [Value] FROM [Settings].[Settings] WHERE [Name] = @p0", name))
    End Function

    Private Shared Function ModuleSetting(moduleID As Integer, name As String) As String
        ' The module number and setting name are both passed as parameters.
        Return CStr(Db.Scalar("SELECT SettingValue FROM [Settings].[PaymentModuleSettings] WHERE ModuleID = @p0 AND SettingName = @p1", moduleID, name))
    End Function
End Class
