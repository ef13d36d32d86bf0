Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' A customer with a contact and an order placed through the storefront checkout, shared by the tests of
''' AdminOrdersTests and removed after them.
''' </summary>
Public Class PlacedOrder
    Implements IDisposable

    ''' <summary>
    ''' The login comes from Db.Unique(); the constructor and the customer-search tests find this
    ''' customer by it, and the restore statements in the tests key on CustomerID.
    ''' </summary>
    Public ReadOnly Login As String = Db.Unique()
    Public ReadOnly CustomerID As Integer
    Public ReadOnly OrderID As Integer

    ''' <summary>
    ''' Order matters: the customer row can be looked up by login only after Register has posted the
    ''' registration form, and PlaceOrder needs both the signed-in Site and that ID to read back the
    ''' order number.
    ''' </summary>
    Public Sub New()
        Dim shopper = Register(Login)
        CustomerID = CInt(Db.Scalar("SELECT ID FROM [Customers].[Customer] WHERE Login = @p0", Login))
        OrderID = PlaceOrder(shopper, CustomerID)
    End Sub

    ''' <summary>
    ''' xUnit calls this once after every test of AdminOrdersTests, because the class is their class
    ''' fixture; the order is removed first, then the contacts and the customer through
    ''' DeleteCustomer.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Db.DeleteOrder(OrderID)
        DeleteCustomer(CustomerID)
    End Sub

    ''' <summary>
    ''' Encodes the text as UTF-8, takes its SHA-1 digest and returns it as upper-case hex, 40
    ''' characters; the password test compares this with the stored Password column.
    ''' </summary>
    Public Shared Function Hash(text As String) As String
        Return Convert.ToHexString(SHA1.HashData(Encoding.UTF8.GetBytes(text)))
    End Function

    ''' <summary>Registers a shopper (Anna Tester, password secret1) with one contact; the returned site is signed in.</summary>
    Public Shared Function Register(login As String) As Site
        ' The Posts here carry no page address, so each one submits a form on the page the Site
        ' last loaded: the registration form, then the address book's add button, which brings up
        ' the contact form that the last Post fills in.
        Dim site As New Site()
        site.Get("Design1/Registration.aspx")
        site.Post(New Dictionary(Of String, String) From {{"txtLogin", login}, {"txtPassword", "secret1"}, {"txtPasswordAgain", "secret1"},
            {"txtFirstName", "Anna"}, {"txtLastName", "Tester"}, {"ContentPlaceHolder1$txtEmail", "anna@example.com"}}, "btnRegister")
        site.Get("Design1/MyAccount.aspx?View=addressbook")
        site.Post(New Dictionary(Of String, String), "btnAddNewContact")
        site.Post(New Dictionary(Of String, String) From {{"txtContactName", "Anna Tester"}, {"cboCountry", "Russia"}, {"txtContactCity", "Moscow"},
            {"txtContactAddress", "Lenina 1"}, {"txtContactPhone", "123-45-67"}, {"txtContactEmail", "anna@example.com"}}, "btnAddChangeContact")
        Return site
    End Function

    ''' <summary>Orders two USB mice (600 rub. each) by post, cash on delivery; returns the new order's ID.</summary>
    Public Shared Function PlaceOrder(shopper As Site, customerID As Integer) As Integer
        ' The add-to-basket button is an image button, so its generated name is read from the page
        ' and the click is sent as name.x and name.y, the coordinates a browser submits for an
        ' image input.
        shopper.Get("Design1/Details.aspx?ProductID=IDP0000006")
        Dim button = shopper.Field("imgbtnAddToBasket")
        shopper.Post(New Dictionary(Of String, String) From {{"txtAmount", "2"}, {button & ".x", "1"}, {button & ".y", "1"}})
        shopper.Get("Design1/OrderConfirmation.aspx")
        ' The checkout is walked in its fixed page order (shipping method, payment type,
        ' confirmation); each Post answers the form the previous one brought up, so skipping one
        ' step leaves later fields without a matching form.
        shopper.Post(New Dictionary(Of String, String), "btnNextToShippingMethod")
        shopper.Post(New Dictionary(Of String, String) From {{"ShippingMethod", "3"}}, "btnNextToPaymentType")
        shopper.Post(New Dictionary(Of String, String) From {{"PaymentType", "Cash on delivery"}}, "btnNextToConfirmation")
        shopper.Post(New Dictionary(Of String, String), "btnConfirm")
        ' Takes the highest order number of this customer, which for a freshly registered customer
        ' is the one just placed; if checkout placed nothing, MAX gives NULL and CInt throws,
        ' failing the caller.
        Return CInt(Db.Scalar("SELECT MAX(OrderID) FROM [Order].[Order] WHERE CustomerID = @p0", customerID))
    End Function

    Public Shared Sub DeleteCustomer(customerID As Integer)
        ' Contacts are deleted before the customer in one batch, both statements reusing @p0; a
        ' customer that no longer exists makes both statements delete nothing.
        Db.Scalar("DELETE FROM [Customers].[CustomerContact] WHERE CustomerID = @p0; DELETE FROM [Customers].[Customer] WHERE ID = @p0", customerID)
    End Sub
End Class

''' <summary>
''' Orders (job 23: search, view, status, status names, notification settings) and customers (job 24:
''' search, view, edit, password, contacts, group, delete) in the admin area, on an order placed through the
''' storefront, by the admin (admin123). Rows a test changes are put back after it.
''' </summary>
<Collection("Storefront settings")>
Public Class AdminOrdersTests
    Implements IClassFixture(Of PlacedOrder)

    ''' <summary>
    ''' Shared by every test in the class; tests that change the customer or order put the row back
    ''' in Finally so the next test sees the state the fixture set up.
    ''' </summary>
    Private ReadOnly order As PlacedOrder

    Public Sub New(order As PlacedOrder)
        Me.order = order
    End Sub

    ' Orders (job 23)

    <Fact>
    Public Sub OrderSearchFindsTheOrderByNumberAndByStatus()
        ' The order's status starts at 1, so it shows in the full list, in the status-1 search and
        ' under ShowNew, but not in a search for statuses 3 and 5.
        Dim site = New Site().SignIn()
        site.Get("admin/ordersearch.aspx")
        Assert.Contains(order.OrderID, Orders(site))
        site.Post(New Dictionary(Of String, String) From {{"txtOrderID", CStr(order.OrderID)}}, "btnSearchByID")
        Assert.Equal({order.OrderID}, Orders(site))
        Assert.Contains("Anna Tester", site.Html)
        ' Checkbox names are generated by the list control, so StatusBox reads them from the page
        ' currently loaded before each status search is posted.
        site.Post(New Dictionary(Of String, String) From {{StatusBox(site, 1), "1"}}, "btnSearchByStatus")
        Assert.Contains(order.OrderID, Orders(site))
        site.Post(New Dictionary(Of String, String) From {{StatusBox(site, 3), "3"}, {StatusBox(site, 5), "5"}}, "btnSearchByStatus")
        Assert.DoesNotContain(order.OrderID, Orders(site))
        site.Get("admin/ordersearch.aspx?cmd=ShowNew")
        Assert.Contains(order.OrderID, Orders(site))
    End Sub

    <Fact>
    Public Sub OrderSearchRefusesANumberThatIsNoNumberAndFindsNoneForAnUnknownOne()
        Dim site = New Site().SignIn()
        site.Get("admin/ordersearch.aspx")
        ' An unknown but numeric number leaves lblEmpty empty and lists no orders; a non-numeric
        ' one sets lblEmpty to "*" and also lists none.
        site.Post(New Dictionary(Of String, String) From {{"txtOrderID", "999999"}}, "btnSearchByID")
        Assert.Equal("", site.Label("lblEmpty"))
        Assert.Empty(Orders(site))
        site.Post(New Dictionary(Of String, String) From {{"txtOrderID", "abc"}}, "btnSearchByID")
        Assert.Equal("*", site.Label("lblEmpty"))
        Assert.Empty(Orders(site))
    End Sub

    <Fact>
    Public Sub ViewOrderShowsItemsDeliveryPaymentAndTotals()
        Dim site = New Site().SignIn()
        site.Get("admin/ordersearch.aspx")
        ' OrderLink gives the postback name of the order's number link; posting with it as event
        ' target follows that link, which lands on ViewOrder.aspx.
        site.Post(New Dictionary(Of String, String), eventTarget:=OrderLink(site, order.OrderID))
        Assert.EndsWith("/admin/ViewOrder.aspx", site.Url.AbsolutePath)
        Assert.Equal("Order No. " & order.OrderID, site.Label("lblOrderID"))
        Assert.Equal("(New)", site.Label("lblOrderStatus"))
        Assert.Contains("USB mouse", site.Html)
        Assert.Contains("600.00 rub.", site.Html)
        Assert.Contains("Lenina 1", site.Label("lblShipping"))
        Assert.Contains("anna@example.com", site.Label("lblBilling"))
        Assert.Equal("Post", site.Label("lblShippingMethod"))
        Assert.Equal("Cash on delivery", site.Label("lblPaymentType"))
        ' Worked totals: two items at 600.00 give 1,200.00; the post shipping charge of 10.00
        ' brings the total to 1,210.00.
        Assert.Equal("1,200.00 rub.", site.Label("lblTotalOrderPrice"))
        Assert.Equal("+10.00 rub.", site.Label("lblShippingPrice"))
        Assert.Equal("1,210.00 rub.", site.Label("lblTotalPrice"))
    End Sub

    <Fact>
    Public Sub StatusChangeIsSavedAndMailedToTheCustomer()
        Dim site = New Site().SignIn()
        ' The Finally sets the status back to 1 whatever the assertions do, so the search tests
        ' and the "(New)" label in the view test still hold when run afterwards.
        Try
            site.Get("admin/ViewOrder.aspx?OrderID=" & order.OrderID)
            site.Post(New Dictionary(Of String, String) From {{"cboOrderStatus", "3"}, {"chkSendConfirmation", "on"}}, "btnChangeStatus")
            Assert.Equal("", site.Label("lblError"))
            Assert.StartsWith("The order status has been changed to 'Shipped'.", site.Label("lblInfo"))
            Assert.Equal("(Shipped)", site.Label("lblOrderStatus"))
            Assert.Equal(3, StatusOf(order.OrderID))
            Assert.Contains(Db.Mails(), Function(m) m.To = "anna@example.com" AndAlso m.Subject = "Your order has been changed" AndAlso
                                m.Body.Contains("order " & order.OrderID & " is now: Shipped"))
        Finally
            ' Restores the order straight in the database rather than through the page, so cleanup
            ' does not depend on the admin form working.
            Db.Scalar("UPDATE [Order].[Order] SET OrderStatusID = 1 WHERE OrderID = @p0", order.OrderID)
        End Try
    End Sub

    <Fact>
    Public Sub OrderStatusIsRenamedOnTheStatusPage()
        Dim site = New Site().SignIn()
        site.Get("admin/ViewOrderStatus.aspx")
        Assert.Contains("<td>Shipped</td>", site.Html)
        Try
            ' Edit$2 opens the third grid row, zero-based, for editing; the text box is then found
            ' by its current value "Shipped" rather than by row position.
            site.Post(New Dictionary(Of String, String) From {{"__EVENTARGUMENT", "Edit$2"}}, eventTarget:="ctl00$ContentPlaceHolder1$GridView2")
            Dim box = Regex.Match(site.Html, "<input type=""text"" value=""Shipped"" name=""([^""]*)""").Groups(1).Value
            ' The update link's generated name is matched by pattern, since its control numbers
            ' are assigned by the grid.
            site.Post(New Dictionary(Of String, String) From {{box, "Sent"}}, eventTarget:=site.Target("GridView2\$ctl\d+\$ctl\d+"))
            Assert.Contains("<td>Sent</td>", site.Html)
            Assert.Equal("Sent", CStr(Db.Scalar("SELECT StatusName FROM [Order].[OrderStatus] WHERE OrderStatusID = 3")))
        Finally
            ' Restores the name by status ID 3, the status the rename test changed, so later tests
            ' that expect "Shipped" still pass.
            Db.Scalar("UPDATE [Order].[OrderStatus] SET StatusName = 'Shipped' WHERE OrderStatusID = 3")
        End Try
    End Sub

    <Fact>
    Public Sub NotificationAddressIsSavedAndGetsTheNextOrder()
        ' Db.Unique() makes the address specific to this run, so the new settings row can be found
        ' by it after the form is saved.
        Dim address = Db.Unique() & "@example.com"
        Dim site = New Site().SignIn()
        site.Get("admin/OrderNotification.aspx")
        ' LinkButton1 brings up the insert form; the first two saves leave the name or the address
        ' empty and only show a message, and only the third, with both filled, stores a row.
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("LinkButton1"))
        site.Post(Notification(site, "", address), eventTarget:=site.Target("DetailsView1\$ctl\d+"))
        Assert.Equal("Поле ""Имя"" не заполнено!", site.Label("Message"))
        site.Post(Notification(site, "Manager", ""), eventTarget:=site.Target("DetailsView1\$ctl\d+"))
        Assert.Equal("Поле ""Почтовый адрес"" не заполнено!", site.Label("Message"))
        site.Post(Notification(site, "Manager", address), eventTarget:=site.Target("DetailsView1\$ctl\d+"))
        Dim id = CInt(Db.Scalar("SELECT ID FROM [Settings].[SMSModule] WHERE Adress = @p0", address))
        ' Chosen before the Try so the Finally can look for, and remove, whatever customer and
        ' order this login ended up with.
        Dim buyer = Db.Unique()
        Try
            Assert.Contains(address, site.Html)
            ' The last Select$n argument in GridView2 is posted, on the expectation that the row
            ' just added is listed last.
            Dim selects = Regex.Matches(site.Html, "GridView2&#39;,&#39;(Select\$\d+)")
            site.Post(New Dictionary(Of String, String) From {{"__EVENTARGUMENT", selects(selects.Count - 1).Groups(1).Value}}, eventTarget:="ctl00$ContentPlaceHolder1$GridView2")
            site.Post(New Dictionary(Of String, String) From {{"__EVENTARGUMENT", "Edit$0"}}, eventTarget:="ctl00$ContentPlaceHolder1$DetailsView1")
            Dim fields = Notification(site, "Head manager", address)
            ' The edit form's checkbox has a generated name too; setting it to "on" is what the
            ' following assertion reads back as OnSendOrder being true.
            fields(Regex.Match(site.Html, "type=""checkbox""[^>]*name=""([^""]*DetailsView1\$ctl\d+)""").Groups(1).Value) = "on"
            site.Post(fields, eventTarget:=site.Target("DetailsView1\$ctl\d+"))
            Assert.Equal("Head manager", CStr(Db.Scalar("SELECT Name FROM [Settings].[SMSModule] WHERE ID = @p0", id)))
            Assert.True(CBool(Db.Scalar("SELECT OnSendOrder FROM [Settings].[SMSModule] WHERE ID = @p0", id)))

            Dim shopper = PlacedOrder.Register(buyer)
            PlacedOrder.PlaceOrder(shopper, CInt(Db.Scalar("SELECT ID FROM [Customers].[Customer] WHERE Login = @p0", buyer)))
            ' With the notification row active, placing a new order as another shopper is expected
            ' to send a mail whose recipient list includes the address.
            Assert.Contains(Db.Mails(), Function(m) m.To.Contains(address))
        Finally
            Db.Scalar("DELETE FROM [Settings].[SMSModule] WHERE ID = @p0", id)
            ' buyerID is Nothing when registration never created the row, and placed is DBNull
            ' when no order was placed, so cleanup only removes what exists.
            Dim buyerID = Db.Scalar("SELECT ID FROM [Customers].[Customer] WHERE Login = @p0", buyer)
            If buyerID IsNot Nothing Then
                Dim placed = Db.Scalar("SELECT MAX(OrderID) FROM [Order].[Order] WHERE CustomerID = @p0", buyerID)
                If placed IsNot DBNull.Value Then Db.DeleteOrder(CInt(placed))
                PlacedOrder.DeleteCustomer(CInt(buyerID))
            End If
        End Try
    End Sub

    ' Customers (job 24)

    <Fact>
    Public Sub CustomerSearchFindsTheCustomerByLoginAndName()
        Dim site = New Site().SignIn()
        site.Get("admin/CustomerSelect.aspx")
        ' An exact login gives just the fixture's login; its first six characters plus last name
        ' "Test" still include it; adding a non-matching email gives no rows. Substring(0, 6)
        ' needs a login of at least six characters.
        site.Post(New Dictionary(Of String, String) From {{"txtLogin", order.Login}}, "btnSearch")
        Assert.Equal({order.Login}, Customers(site))
        site.Post(New Dictionary(Of String, String) From {{"txtLogin", order.Login.Substring(0, 6)}, {"txtLastName", "Test"}}, "btnSearch")
        Assert.Contains(order.Login, Customers(site))
        site.Post(New Dictionary(Of String, String) From {{"txtLogin", order.Login}, {"txtEmail", "nobody@"}}, "btnSearch")
        Assert.Empty(Customers(site))
    End Sub

    <Fact>
    Public Sub CustomerViewShowsDataContactsAndOrders()
        Dim site = New Site().SignIn()
        site.Get("admin/CustomerSelect.aspx")
        site.Post(New Dictionary(Of String, String) From {{"txtLogin", order.Login}}, "btnSearch")
        ' The login is posted again together with the customer link's event target, which opens
        ' ViewCustomer.aspx for that customer.
        site.Post(New Dictionary(Of String, String) From {{"txtLogin", order.Login}}, eventTarget:=site.Target("lnkCustomer"))
        Assert.EndsWith("/admin/ViewCustomer.aspx", site.Url.AbsolutePath)
        Assert.Equal(order.Login, site.Label("lblLogin"))
        Assert.Equal(CStr(Db.Scalar("SELECT FirstName FROM [Customers].[Customer] WHERE ID = @p0", order.CustomerID)), site.Input("txtFirstName"))
        Assert.Equal("anna@example.com", site.Input("txtEmail"))
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("llbAddressBook"))
        Assert.Contains("Lenina 1", site.Html)
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("llbOrderHistory"))
        Assert.Equal({order.OrderID}, Orders(site))
        ' Searching the customer's history for the next number, e.g. 42 when the order is 41,
        ' finds nothing, while the real number finds exactly one order.
        site.Post(New Dictionary(Of String, String) From {{"txtOrderID", CStr(order.OrderID + 1)}}, "btnSearchByID")
        Assert.Empty(Orders(site))
        site.Post(New Dictionary(Of String, String) From {{"txtOrderID", CStr(order.OrderID)}}, "btnSearchByID")
        Assert.Equal({order.OrderID}, Orders(site))
        site.Post(New Dictionary(Of String, String), eventTarget:=OrderLink(site, order.OrderID))
        Assert.EndsWith("/admin/ViewOrder.aspx", site.Url.AbsolutePath)
        Assert.Equal("Order No. " & order.OrderID, site.Label("lblOrderID"))
    End Sub

    <Fact>
    Public Sub CustomerDataIsSavedAndTheCustomerPutBackInTheDefaultGroup()
        ' SCOPE_IDENTITY() returns the new group's ID as a decimal; CInt turns it into the integer
        ' used below and in the Finally.
        Dim group = CInt(Db.Scalar("INSERT INTO [Customers].[CustomerGroup] (GroupName, GroupDiscount, OfferListID) VALUES ('Wholesale', 5, 6); SELECT SCOPE_IDENTITY()"))
        Try
            Db.Scalar("UPDATE [Customers].[Customer] SET CustomerGroupID = @p0 WHERE ID = @p1", group, order.CustomerID)
            Dim site = New Site().SignIn()
            site.Get("admin/CustomerSelect.aspx")
            site.Post(New Dictionary(Of String, String) From {{"txtLogin", order.Login}}, "btnSearch")
            ' While the customer sits in the new group, the search by login returns no row; after
            ' the common info is saved the group is 1 and the login is found again.
            Assert.Empty(Customers(site))
            site.Get("admin/ViewCustomer.aspx?CustomerID=" & order.CustomerID)
            site.Post(CommonInfo("Annette", "annette@example.com"), "btnChangeCommonInfo")
            Assert.StartsWith("Пользователь успешно сохранен", site.Label("lblMessage"))
            Assert.Equal("Annette", CStr(Db.Scalar("SELECT FirstName FROM [Customers].[Customer] WHERE ID = @p0", order.CustomerID)))
            Assert.Equal("annette@example.com", CStr(Db.Scalar("SELECT Email FROM [Customers].[Customer] WHERE ID = @p0", order.CustomerID)))
            Assert.Equal(1, CInt(Db.Scalar("SELECT CustomerGroupID FROM [Customers].[Customer] WHERE ID = @p0", order.CustomerID)))
            site.Get("admin/CustomerSelect.aspx")
            site.Post(New Dictionary(Of String, String) From {{"txtLogin", order.Login}}, "btnSearch")
            Assert.Equal({order.Login}, Customers(site))
        Finally
            ' One batch restores the first name, email and default group and deletes the test
            ' group, with @p0 the customer and @p1 the group.
            Db.Scalar("UPDATE [Customers].[Customer] SET FirstName = 'Anna', Email = 'anna@example.com', CustomerGroupID = 1 WHERE ID = @p0; DELETE FROM [Customers].[CustomerGroup] WHERE CustomerGroupID = @p1", order.CustomerID, group)
        End Try
    End Sub

    <Fact>
    Public Sub CustomerPasswordIsSetOnlyWhenBothBoxesMatch()
        ' Read before the Try so the Finally can write the exact stored value back, whatever the
        ' test changed.
        Dim before = CStr(Db.Scalar("SELECT Password FROM [Customers].[Customer] WHERE ID = @p0", order.CustomerID))
        Try
            Dim site = New Site().SignIn()
            site.Get("admin/ViewCustomer.aspx?CustomerID=" & order.CustomerID)
            site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("llbChangePassword"))
            ' Mismatched boxes only set the message and leave the stored value as it was; matching
            ' boxes store the SHA-1 hex of the new password, as computed by PlacedOrder.Hash.
            site.Post(New Dictionary(Of String, String) From {{"txtNewPassword", "newpass1"}, {"txtNewPasswordConfirm", "newpass2"}}, "btnChangePassword")
            Assert.Equal("Пароли не совпадают", site.Label("lblMessageChangePassword"))
            Assert.Equal(before, CStr(Db.Scalar("SELECT Password FROM [Customers].[Customer] WHERE ID = @p0", order.CustomerID)))
            site.Post(New Dictionary(Of String, String) From {{"txtNewPassword", "newpass1"}, {"txtNewPasswordConfirm", "newpass1"}}, "btnChangePassword")
            Assert.Equal("Пароль успешно изменен", site.Label("lblMessageChangePassword"))
            Assert.Equal(PlacedOrder.Hash("newpass1"), CStr(Db.Scalar("SELECT Password FROM [Customers].[Customer] WHERE ID = @p0", order.CustomerID)))
        Finally
            Db.Scalar("UPDATE [Customers].[Customer] SET Password = @p0 WHERE ID = @p1", before, order.CustomerID)
        End Try
    End Sub

    <Fact>
    Public Sub CustomerContactsAreAddedEditedMadeDefaultAndDeleted()
        Dim site = New Site().SignIn()
        site.Get("admin/ViewCustomer.aspx?CustomerID=" & order.CustomerID)
        site.Post(New Dictionary(Of String, String), eventTarget:=site.Target("llbAddressBook"))
        site.Post(New Dictionary(Of String, String), "btnAddNewContact")
        site.Post(Contact("Office", "Str 2"), "btnAddChangeContact")
        ' Both IDs are kept as strings so they compare directly with BaseContact, also read
        ' through CStr; first is the lowest contact ID of the customer.
        Dim office = CStr(Db.Scalar("SELECT ID FROM [Customers].[CustomerContact] WHERE CustomerID = @p0 AND Name = 'Office'", order.CustomerID))
        Dim first = CStr(Db.Scalar("SELECT MIN(ID) FROM [Customers].[CustomerContact] WHERE CustomerID = @p0", order.CustomerID))
        Try
            Assert.Contains("Str 2", site.Html)
            ' The CustomerContacts field selects which contact the edit, default and delete
            ' buttons act on, so it is also added to the edited fields before saving.
            site.Post(New Dictionary(Of String, String) From {{"CustomerContacts", office}}, "btnEditContact")
            Assert.Equal("Office", site.Input("txtContactName"))
            Dim edited = Contact("Office", "Str 3")
            edited("CustomerContacts") = office
            site.Post(edited, "btnAddChangeContact")
            Assert.Equal("Str 3", CStr(Db.Scalar("SELECT Address FROM [Customers].[CustomerContact] WHERE ID = @p0", office)))
            site.Post(New Dictionary(Of String, String) From {{"CustomerContacts", office}}, "btnSetContactAsDefault")
            Assert.Equal(office, CStr(Db.Scalar("SELECT BaseContact FROM [Customers].[Customer] WHERE ID = @p0", order.CustomerID)))
            site.Post(New Dictionary(Of String, String) From {{"CustomerContacts", office}}, "btnDeleteContact")
            Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [Customers].[CustomerContact] WHERE ID = @p0", office)))
            ' Once the default contact is deleted, BaseContact is expected to point at the first
            ' contact again.
            Assert.Equal(first, CStr(Db.Scalar("SELECT BaseContact FROM [Customers].[Customer] WHERE ID = @p0", order.CustomerID)))
            Assert.DoesNotContain("Str 3", site.Html)
        Finally
            ' Deleting the contact does nothing if the test already removed it; BaseContact is
            ' reset to the first contact in the same batch.
            Db.Scalar("DELETE FROM [Customers].[CustomerContact] WHERE ID = @p0; UPDATE [Customers].[Customer] SET BaseContact = @p1 WHERE ID = @p2", office, first, order.CustomerID)
        End Try
    End Sub

    <Fact>
    Public Sub CustomerIsDeletedFromTheSearchList()
        ' A separate customer is registered so the delete does not touch the fixture's customer;
        ' the Finally removes it if the page delete did not.
        Dim login = Db.Unique()
        PlacedOrder.Register(login)
        Dim id = CInt(Db.Scalar("SELECT ID FROM [Customers].[Customer] WHERE Login = @p0", login))
        Try
            Dim site = New Site().SignIn()
            site.Get("admin/CustomerSelect.aspx")
            site.Post(New Dictionary(Of String, String) From {{"txtLogin", login}}, "btnSearch")
            site.Post(New Dictionary(Of String, String) From {{"txtLogin", login}}, eventTarget:=site.Target("lnkDelete"))
            Assert.Empty(Customers(site))
            Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [Customers].[Customer] WHERE ID = @p0", id)))
            Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM [Customers].[CustomerContact] WHERE CustomerID = @p0", id)))
        Finally
            PlacedOrder.DeleteCustomer(id)
        End Try
    End Sub

    ' Steps the tests share

    ''' <summary>The order numbers a DataList of orders shows.</summary>
    Private Shared Function Orders(site As Site) As Integer()
        ' Each match is the text of an anchor whose postback target ends in $lnkOrder, with &#39;
        ' the HTML-encoded apostrophe; text such as ...$lnkOrder&#39;,&#39;&#39;)">1234< yields
        ' 1234. No links give an empty array.
        Return Regex.Matches(site.Html, "\$lnkOrder&#39;,&#39;&#39;\)"">(\d+)<").Select(Function(m) CInt(m.Groups(1).Value)).ToArray()
    End Function

    Private Shared Function OrderLink(site As Site, orderID As Integer) As String
        ' Returns the full postback name of the link whose text is the given number, or an empty
        ' string when that order is not listed.
        Return Regex.Match(site.Html, "__doPostBack\(&#39;([^&]*\$lnkOrder)&#39;,&#39;&#39;\)"">" & orderID & "<").Groups(1).Value
    End Function

    ''' <summary>The logins the customer list shows.</summary>
    Private Shared Function Customers(site As Site) As String()
        ' Same pattern as Orders for $lnkCustomer links, capturing the link text up to the next
        ' '<' as a login.
        Return Regex.Matches(site.Html, "\$lnkCustomer&#39;,&#39;&#39;\)"">([^<]*)<").Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    ''' <summary>The field name of the status search's box for the given status.</summary>
    Private Shared Function StatusBox(site As Site, statusID As Integer) As String
        ' Finds the checkbox input named ...CheckBoxList1$n whose value equals the status ID; the
        ' pattern needs name to come before value in the tag and yields an empty string when no
        ' box matches.
        Return Regex.Match(site.Html, "name=""([^""]*CheckBoxList1\$\d+)""[^>]*value=""" & statusID & """").Groups(1).Value
    End Function

    Private Shared Function StatusOf(orderID As Integer) As Integer
        ' Reads the status from the database, so the assertion does not depend on what the page
        ' displays.
        Return CInt(Db.Scalar("SELECT OrderStatusID FROM [Order].[Order] WHERE OrderID = @p0", orderID))
    End Function

    ''' <summary>The notification form's name and address boxes, in the order the form shows them.</summary>
    Private Shared Function Notification(site As Site, name As String, address As String) As Dictionary(Of String, String)
        ' Takes the first two text inputs of DetailsView1 as name and address in page order; fewer
        ' than two boxes makes the indexing throw. A new dictionary is returned, so callers can
        ' add fields to it.
        Dim boxes = Regex.Matches(site.Html, "<input type=""text""[^>]*name=""([^""]*DetailsView1\$ctl\d+)""")
        Return New Dictionary(Of String, String) From {{boxes(0).Groups(1).Value, name}, {boxes(1).Groups(1).Value, address}}
    End Function

    Private Shared Function CommonInfo(firstName As String, email As String) As Dictionary(Of String, String)
        ' Posts every field of the common-info form, keeping last name "Tester" and an empty
        ' website, so the save changes only first name and email.
        Return New Dictionary(Of String, String) From {{"txtFirstName", firstName}, {"txtLastName", "Tester"}, {"txtWWW", ""}, {"txtEmail", email}}
    End Function

    Private Shared Function Contact(name As String, address As String) As Dictionary(Of String, String)
        ' Fixed contact values except name and address, which the contact test varies to tell the
        ' new contact from the registered one.
        Return New Dictionary(Of String, String) From {{"txtContactName", name}, {"cboCountry", "Germany"}, {"txtContactCity", "Berlin"},
            {"txtContactAddress", address}, {"txtContactPhone", "555"}, {"txtContactEmail", "office@example.com"}}
    End Function
End Class
