Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.UI.WebControls

Partial Public Class MasterPage
    Inherits System.Web.UI.MasterPage

#Region "Properties"

    ''' <summary>
    ''' Both events below use this signature, which has the same shape as a standard EventHandler.
    ''' </summary>
    Public Delegate Sub MasterPageMenuClickHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Raised by cboCurrency_SelectedIndexChanged after the session currency code and rate are
    ''' updated and before the basket is re-totalled, so handlers already see the new rate in
    ''' session.
    ''' </summary>
    Public Event CurrencyChanged As MasterPageMenuClickHandler
    Public Event LanguageChanged As MasterPageMenuClickHandler

    ''' <summary>
    ''' Lets content pages reach the category tree that PopulateNodes fills and Page_Load expands.
    ''' </summary>
    Public ReadOnly Property TreeView() As TreeView
        Get
            Return Me.TreeView1
        End Get
    End Property
    Public Sub SetCategoryName(ByVal Name As String)

    End Sub
#End Region

    ''' <summary>
    ''' The three msgErr overloads share lblMessage. True hides it and empties its text. False only
    ''' hides it, so the old text stays in the label.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            Me.lblMessage.Visible = False
            Me.lblMessage.Text = ""
        Else
            Me.lblMessage.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Catch blocks on this page call this with a suffix naming where the failure happened. The
    ''' leading break puts the message on its own line.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Me.lblMessage.Visible = True
        Me.lblMessage.Text = "<br/>" & messageText
    End Sub
    ''' <summary>
    ''' Reports whether an error message is currently showing.
    ''' </summary>
    Private Function msgErr() As Boolean
        Return Me.lblMessage.Visible
    End Function

    ''' <summary>
    ''' Read once per page instance from settings. The login, logout and cookie auto-login code all
    ''' use this one cookie name, so they act on the same cookie.
    ''' </summary>
    Private m_CookieCollectionName As String = clsSettings.GetCookieCollectionName

    ''' <summary>
    ''' формирует левую колонку Spaces слева
    ''' </summary>
    Private Function GetSpaces(ByVal Depth As Integer) As String
        ' Depth 0 gives an empty string without building anything.
        If Depth = 0 Then
            Return ""
        End If

        Dim i As Integer
        Dim s As String = ""
        ' The loop is inclusive, so it runs Depth*2+1 times with two entities each. For example,
        ' Depth 1 runs 3 times and yields 6 entities.
        For i = 0 To Depth * 2
            s &= "&nbsp;&nbsp;"
        Next

        Dim writer As New System.IO.StringWriter()
        ' Decoding turns each entity into a real non-breaking space character, so the result is
        ' plain text rather than markup.
        Server.HtmlDecode(s, writer)
        s = writer.ToString()
        Return s
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The label keeps its state across postbacks, so each request first hides and empties it.
        ' Only errors from this request are shown.
        Call msgErr(True)



        ' This check sits before the Try, so the redirect is not turned into an on-page message.
        If Me.Session("errOnAsax") = True Then
            Page.Response.Redirect("err.aspx")
        End If


        Try
            ' The tree, currency list, news, aux pages and cookie login are built only on the
            ' first request. On postbacks these controls come back from view state.
            If Not IsPostBack Then
                PopulateNodes()

                Dim Cur As Currency.CurrencyDataTable
                ' The currency table must already be in session. If it is missing, the loop throws
                ' and the outer Catch shows the message.
                Cur = Session("Currency")
                cboCurrency.Items.Clear()
                For Each itm As Currency.CurrencyRow In Cur
                    Dim li As New ListItem
                    li.Text = itm.Name
                    li.Value = itm.CurrencyISO3
                    cboCurrency.Items.Add(li)
                    cboCurrency.SelectedValue = Session("CurrentCurrency")
                Next

                Call LoadNews()
                Call LoadAux()
                ' Runs last so a cookie auto-login happens before the Session("Customer") check
                ' below. That way the greeting appears on the same request.
                Call LoadUserCookies()
            End If


            If Session("Customer") IsNot Nothing Then
                UpdateLoginPanelUserName()

            End If

            ' Runs on every request, so basket prices follow the current offer list, group
            ' discount and currency rate.
            UpdateBasket()

            'перевод
            Dim Language As String
            Language = Session("Language")
            If Not Language Is Nothing AndAlso Not Language = "" Then
                ' UI culture selects the resource strings read below. CreateSpecificCulture turns
                ' a neutral name such as "en" into a specific culture, which number and date
                ' formatting need.
                System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Language)
                System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.CreateSpecificCulture(Language)
            End If

            If Session("Customer") Is Nothing Then
                Me.pnlLogin.Visible = True
                Me.pnlLogout.Visible = False
            Else
                Me.pnlLogin.Visible = False
                Me.pnlLogout.Visible = True
            End If


            ' Set after the culture switch so the text comes out in the session language.
            Me.btnLogin.Text = Resources.Resource.Client_MasterPage_SignIn
            Me.lblWrongPassword.Text = "<br />" & Resources.Resource.Client_MasterPage_WrongPassword


            ' Path is the tree ValuePath passed by treeViewKurs_SelectedNodeChanged. Every
            ' ancestor prefix is expanded so the branch down to the chosen category is open.
            If Not Request("Path") Is Nothing Then
                '   выделить текущий узел каталога при переходе на star
                Dim Path2 As New List(Of String)
                Dim tmpPath As String = ""
                ' The loop collects each prefix ending before an underscore, plus the full string.
                ' For example, "3_17_42" yields "3", "3_17" and "3_17_42". An empty Path yields
                ' nothing.
                For i As Integer = 0 To Request("Path").Length - 1
                    If Not Request("Path")(i) = "_" Then
                        tmpPath += Request("Path")(i)
                    Else
                        Path2.Add(tmpPath)
                        tmpPath += Request("Path")(i)
                    End If

                    If i = Request("Path").Length - 1 Then
                        Path2.Add(tmpPath)
                    End If
                Next

                For Each PathItem As String In Path2
                    ' FindNode takes a value path. A prefix with no node, such as a category no
                    ' longer loaded into the tree, returns Nothing and is skipped.
                    Dim nodeTobeExpanded As TreeNode = Me.TreeView1.FindNode(PathItem)
                    If Not nodeTobeExpanded Is Nothing Then
                        nodeTobeExpanded.Expand()
                    End If

                Next


            End If

        Catch ex As Exception
            ' Any failure in the load steps above ends up here. The rest of Page_Load is then
            ' skipped for this request.
            Call msgErr(ex.Message & " atLoad")
        End Try

    End Sub

    ''' <summary>
    ''' Stores the chosen design folder in session, where GetAdminLink also reads it. The redirect
    ''' goes to that folder's default page, one level up from the current folder.
    ''' </summary>
    Protected Sub DropDownListDesign_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DropDownListDesign.SelectedIndexChanged
        If Me.DropDownListDesign.SelectedItem.Value = "Design1" Then
            Me.Session("ClientFolder") = "design1/"
            Page.Response.Redirect("../" & Me.Session("ClientFolder") & "default.aspx")
        End If
        If Me.DropDownListDesign.SelectedItem.Value = "Design2" Then
            Me.Session("ClientFolder") = "design2/"
            Page.Response.Redirect("../" & Me.Session("ClientFolder") & "default.aspx")
        End If

    End Sub

    ''' <summary>
    ''' Get Special price for group
    ''' </summary>
    Private Function GetOfferPrice(ByVal ProductID As String) As Decimal
        ' Each call opens its own connection. UpdateBasket calls this once per basket row.
        Dim cn As SqlConnection = New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader
        Dim ret As Decimal
        Try
            cn.Open()
            cmd = New SqlCommand
            With cmd
                .Connection = cn
                .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@ProductID", ProductID)
                .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))
                dr = .ExecuteReader
                ' Both percentages come off the list price, not off each other. For example, Price
                ' 200 with GroupDiscount 10 and Discount 5 gives 200 - 20 - 10 = 170. If several
                ' rows come back, the last one wins. If none come back, the result stays 0.
                While dr.Read
                    ret = dr("Price") - (dr("Price") / 100) * Session("GroupDiscount") - ((dr("Price") / 100) * dr("Discount"))
                End While
                dr.Close()
            End With
            cn.Close()
            Return ret
        Catch ex As Exception
            ' On failure the message is shown and 0 is returned, so that basket line is priced at
            ' zero.
            cn.Close()
            Call msgErr(ex.Message & " at GetOfferPrice")
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Prices the basket lines for the customer's price list and group, keeps the session totals
    ''' (in the base currency; TotalPrice in the current currency) and the order-price discount, and
    ''' shows the item count and sum in the mini basket.
    ''' </summary>
    Public Sub UpdateBasket()
        Dim count As Integer, sum As Decimal, weight As Decimal, shipping As Decimal
        ' Session("Basket") must hold a basket table. Each row's Price is overwritten here, so
        ' logging in or out reprices lines already in the basket.
        For Each row As Basket.BasketRow In CType(Session("Basket"), Basket.BasketDataTable)
            row.Price = GetOfferPrice(row.ProductID)
            count += row.Amount
            ' Price, weight and shipping are per unit, so each is multiplied by the line amount.
            sum += row.Price * row.Amount
            weight += row.Weight * row.Amount
            shipping += row.ShippingPrice * row.Amount
        Next

        ' The discount of the highest price range the sum reaches.
        Dim discount As Decimal, range As Decimal = -1
        If Session("OrderPriceDiscount") IsNot Nothing Then
            For Each d As OrderPriceDiscount.OrderPriceDiscountRow In CType(Session("OrderPriceDiscount"), OrderPriceDiscount.OrderPriceDiscountDataTable)
                ' Range starts at -1 so a range of 0 can still qualify. For example, with ranges 0
                ' at 0%, 1000 at 3% and 5000 at 5%, a sum of 3200 picks 1000 and gives 3%. With no
                ' table or no match, the discount stays 0.
                If sum >= d.PriceRange AndAlso d.PriceRange > range Then
                    range = d.PriceRange
                    discount = d.PercentDiscount
                End If
            Next
        End If

        ' Despite its name, TotalPriceInteger holds the unrounded base-currency sum. TotalPrice
        ' converts by dividing by the rate, so a sum of 3200 at rate 32 gives 100.00.
        Session("TotalPriceInteger") = sum
        Session("TotalPrice") = Math.Round(sum / CDec(Session("CurrentCurrencyRate")), 2)
        ' Both weight keys get the same value.
        Session("TotalShippingWeight") = weight
        Session("TotalOrderWeight") = weight
        Session("TotalShippingPricebyProducts") = shipping
        Session("OrderDiscount") = discount

        lblItemsOrdered.Text = CStr(count)
        ' Formatted with grouping and two decimals in the current culture, then followed by the
        ' currency code.
        lblTotalPrice.Text = Format(Session("TotalPrice"), "##,##0.00") & " " & Session("CurrentCurrencyCode")
        ' Pushes the new count and total to the client during asynchronous postbacks.
        UpdatePanelMiniBasket.Update()
    End Sub

    '------------------------------------------------------------------------------------------------------------------
    '       Устанавливает значение валюты когда она меняеться из выпадающего списка
    '------------------------------------------------------------------------------------------------------------------
    Protected Sub cboCurrency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCurrency.SelectedIndexChanged
        ' The loop then copies the matching row's code and rate into session. If no row matches,
        ' the previous code and rate stay.
        Session("CurrentCurrency") = cboCurrency.SelectedValue

        For Each item As Currency.CurrencyRow In Session("Currency")
            If item.CurrencyISO3 = cboCurrency.SelectedValue Then
                Session("CurrentCurrencyCode") = item.Code
                Session("CurrentCurrencyRate") = item.CurrencyValue
            End If

        Next


        RaiseEvent CurrencyChanged(Me, e)
        ' Re-totals the basket so the mini basket shows the total at the new rate.
        UpdateBasket()

    End Sub

#Region "Login Panel"
    ''' <summary>
    ''' start authorization login
    ''' </summary>
    Protected Sub btnLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'Проверка заполнения было ли сделано ранее


        If txtLogin.Text.Trim = "" Then
            ' Both checks run before either result is used, so both empty fields are flagged at
            ' once.
            lblRequeriedLogin.Visible = True
        Else
            lblRequeriedLogin.Visible = False
        End If
        If txtPassword.Text.Trim = "" Then
            lblRequeriedPassword.Visible = True
        Else
            lblRequeriedPassword.Visible = False
        End If

        If lblRequeriedLogin.Visible Or lblRequeriedPassword.Visible Then
        Else

            Dim ck As HttpCookie
            ' Any remembered login is expired before the attempt. If the login fails, the browser
            ' is left without one.
            If Request.Cookies(m_CookieCollectionName) Is Nothing = False Then
                ck = New HttpCookie(m_CookieCollectionName)
                ck.Expires = Date.Now.AddDays(-1)
                Response.Cookies.Add(ck)
            End If

            ' False means the typed password is hashed before lookup. True allows the post-login
            ' redirects in AuthorizeTheUser_code.
            AuthorizeTheUser(txtLogin.Text, txtPassword.Text, False, True)

            Try

                If Not Session("Customer") Is Nothing Then

                    ck = New HttpCookie(m_CookieCollectionName)
                    ck.Values.Add("cUserName", txtLogin.Text)
                    ' The ticket carries the login as its name, lasts 7 days, and holds the
                    ' password hash as user data. It is encrypted by FormsAuthentication.
                    ' LoadUserCookies decrypts it and passes the hash back with isHash True.
                    ck.Values.Add("cUserPWD", FormsAuthentication.Encrypt(New FormsAuthenticationTicket(1, txtLogin.Text, Date.Now, Date.Now.AddDays(7), True, Secure.GetPasswordHash(txtPassword.Text))))
                    If Session("Customer") IsNot Nothing Then
                        ' Admin status is decided by the login name "admin", the same rule
                        ' AuthorizeTheUser_code uses.
                        If CType(Session("Customer"), Customer.CustomerRow).Login = "admin" Then
                            ck.Values.Add("cUserAdmin", "1")
                        Else
                            ck.Values.Add("cUserAdmin", "0")
                        End If
                    Else
                        ck.Values.Add("cUserAdmin", "0")
                    End If
                    ' The cookie lifetime matches the 7-day ticket expiry.
                    ck.Expires = Date.Now.AddDays(7)
                    Response.Cookies.Add(ck)
                End If
            Catch ex As Exception
                Call msgErr(ex.Message & " at CookiePart (write)")
            End Try

            ' UpdateLogInPanel hides lblWrongPassword only on success, so this branch runs only
            ' for a found customer.
            If Not lblWrongPassword.Visible Then
                UpdatePanelAdminLabel.Update()
                pnlLogin.Visible = False

            End If
            If Session("Customer") Is Nothing Then
                Me.pnlLogin.Visible = True
                Me.pnlLogout.Visible = False
            Else
                Me.pnlLogin.Visible = False
                Me.pnlLogout.Visible = True
            End If

            ' When the page was opened with k=lnkcart, the redirect to order step 2 happens
            ' whatever the login outcome was.
            If Page.Request("k") = "lnkcart" Then
                Response.Redirect("OrderConfirmation.aspx?cmd=step2")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Loads news flagged for the main page, newest first. Fill opens and closes the connection
    ''' itself.
    ''' </summary>
    Private Sub LoadNews()
        Try
            Dim dt_news As New DataTable
            Dim commnad_news As String = "SELECT [NewsID], [AddDate], [Title], [Picture], [TextToPublication], [TextToEmail], [TextAnnotation] " & _
                                         "FROM [Settings].[News] WHERE [ShowOnMainPage] = 'True' ORDER BY AddDate DESC"
            Dim connection_news As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim adapter_news As New SqlDataAdapter(commnad_news, connection_news)
            ' Errors here are swallowed without a message, so a failure just leaves the news list
            ' empty.
            adapter_news.Fill(dt_news)
            Me.DataListNews.DataSource = dt_news
            Me.DataListNews.DataBind()


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One query feeds both aux lists. Unlike LoadNews, a failure here is reported.
    ''' </summary>
    Private Sub LoadAux()
        Try
            Dim dt_Aux As New DataTable
            Dim commnad_Aux As String = "SELECT [AuxPageID], [PsyID], [PageName], [AuxCategory] FROM [Settings].[AuxPage] WHERE ([AuxCategory] = '14') ORDER BY SortOrder"
            Dim connection_Aux As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim adapter_Aux As New SqlDataAdapter(commnad_Aux, connection_Aux)
            adapter_Aux.Fill(dt_Aux)
            Me.DataListAux.DataSource = dt_Aux
            Me.DataListAux.DataBind()
            Me.DataListBottomAux.DataSource = dt_Aux
            Me.DataListBottomAux.DataBind()

        Catch ex As Exception
            Call msgErr(ex.Message & " at LoadAux")
        End Try
    End Sub

    Private Sub LoadUserCookies()
        ' Auto-login runs only when the cookie exists and no customer is in session yet.
        If Request.Cookies(m_CookieCollectionName) Is Nothing = False Then

            Dim ck As HttpCookie
            ck = Request.Cookies(m_CookieCollectionName)

            If Session("Customer") Is Nothing Then
                ' The password hash travels only inside the encrypted, expiring ticket.
                Dim ticket As FormsAuthenticationTicket = Nothing
                Try
                    ' Decrypt throws on a malformed value. The empty Catch leaves ticket as
                    ' Nothing, so no login is tried.
                    ticket = FormsAuthentication.Decrypt(ck("cUserPWD"))
                Catch ex As Exception
                End Try
                ' The cookie's plain user name must match the name inside the ticket. UserData is
                ' already a hash, hence isHash True.
                If ticket IsNot Nothing AndAlso Not ticket.Expired AndAlso ticket.Name = ck("cUserName") Then
                    AuthorizeTheUser(ticket.Name, ticket.UserData, True, True)
                End If
            End If

        End If
    End Sub

    Public Sub AuthorizeTheUser(ByVal Login As String, ByVal Password As String, ByVal isHash As Boolean, ByVal fromUser As Boolean)
        ' Forwards all arguments unchanged.
        AuthorizeTheUser_code(Login, Password, isHash, fromUser)
    End Sub

    Public Sub AuthorizeTheUser_code(ByVal Login As String, ByVal Password As String, ByVal isHash As Boolean, ByVal fromUser As Boolean)
        Try


            If Secure.isGebugAccount(Login, Password, isHash) Then
                Session("isDebug") = True
                Session("IsAdmin") = "True"
                Secure.AddUserLog("sa", True, True)
                Exit Sub
            End If

            Dim customerRow As Customer.CustomerRow = Nothing
            Dim customerTable As New Customer.CustomerDataTable


            Dim cn As SqlConnection = New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            ' Opened before the inner Try so the Finally closes it even when the reader fails. A
            ' failure to open goes to the outer Catch instead.
            cn.Open()
            Try
            Dim cmd As New SqlCommand

            With cmd
                .Connection = cn
                .CommandText = "[Customers].[sp_GetCustomerByLoginAndPassword]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@Login", Login)
                ' With isHash True the caller already holds the hash, as the cookie path does.
                ' Otherwise the plain text is hashed here, so the procedure always receives a
                ' hash.
                If isHash Then
                    .Parameters.AddWithValue("@Password", Password)
                Else
                    .Parameters.AddWithValue("@Password", Secure.GetPasswordHash(Password))
                End If

                'Filling Customer Row to Session Object

                Dim dataReader As SqlDataReader = .ExecuteReader

                ' If several rows come back, the last one wins. OfferListID and GroupDiscount go
                ' straight into session, and GetOfferPrice reads them during the UpdateBasket call
                ' below.
                While dataReader.Read
                    customerRow = customerTable.NewCustomerRow
                    With customerRow
                        .ID = dataReader("ID").ToString
                        .CustomerGroupID = dataReader("CustomerGroupID")
                        .Login = dataReader("Login")
                        .Password = dataReader("Password")
                        .FirstName = dataReader("FirstName")
                        .LastName = dataReader("LastName")
                        .BaseContact = dataReader("BaseContact").ToString
                        ' Only WWW is checked for DBNull. A null in any other column directly
                        ' assigned here throws and ends in the outer Catch.
                        If dataReader("WWW").GetType.Name = "DBNull" Then
                            .WWW = ""
                        Else
                            .WWW = dataReader("WWW")
                        End If
                        .RegistrationDate = dataReader("RegistrationDateTime")
                        .Subscribed4News = dataReader("Subscribed4News")
                        .Email = dataReader("Email")

                        .OfferListID = dataReader("OfferListID")
                        Session("OfferListID") = dataReader("OfferListID")
                        .GroupName = dataReader("GroupName")
                        .GroupDiscount = dataReader("GroupDiscount")
                        Session("GroupDiscount") = dataReader("GroupDiscount")
                    End With
                End While

                dataReader.Close()

            End With

            Finally
                cn.Close()
            End Try


            ' Success sets the admin flag and logs the login. Failure logs the attempted login,
            ' shows the wrong-password label and returns. Returning skips the basket merge, panel
            ' refresh and the redirects at the end.
            If Not customerRow Is Nothing Then
                If customerRow.Login = "admin" Then
                    Session("IsAdmin") = "True"
                    Secure.AddUserLog(customerRow.Login, True, True)
                Else
                    Session("IsAdmin") = "False"
                    Secure.AddUserLog(customerRow.Login, True, False)
                End If
            Else
                'authorization was failed
                Secure.AddUserLog(Login, False, False)
                UpdateLogInPanel(customerRow)
                Exit Sub
            End If


            UpdateLogInPanel(customerRow)
            If Not customerRow Is Nothing Then
                ' Merges the customer's saved basket lines into the session basket.
                TryToLoadPreviousBasket(customerRow.ID)
            End If

            updPanel.Update()
            UpdatePanelAdminLabel.Update()
            ' Re-totals after the merge so restored lines are priced and counted.
            UpdateBasket()
        Catch ex As Exception
            Call msgErr(ex.Message & " at Authorize. Sorry")
        End Try

        ' user->nouser возврат из регистрации
        If fromUser Then
            ' After a successful login, a pending order-confirmation redirect takes priority. Its
            ' flag is removed so it fires only once. Otherwise a basket that needed merging sends
            ' the user to the cart.
            If Session("RegirectOnOrderconfirm_step2") = True Then
                Session.Remove("RegirectOnOrderconfirm_step2")
                Page.Response.Redirect("OrderConfirmation.aspx", True)
            ElseIf Session("isBasketNeedToMerge") = "True" Then
                Page.Response.Redirect("ShoppingCart.aspx", True)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Nothing means login failed. Otherwise the customer, offer list and contacts are stored in
    ''' session and the logout panel is shown.
    ''' </summary>
    Public Sub UpdateLogInPanel(ByVal customerRow As Customer.CustomerRow)
        If customerRow Is Nothing Then
            Me.lblWrongPassword.Visible = True
            Me.txtLogin.Focus()
        Else
            Me.Session("Customer") = customerRow
            Me.Session("OfferListID") = customerRow.OfferListID
            Me.lblWrongPassword.Visible = False
            UpdateLoginPanelUserName()  ' show UserName
            Me.pnlLogin.Visible = False
            Me.pnlLogout.Visible = True
            Session("CustomerContacts") = SQLData.GetCustomerContacts(CType(Session("Customer"), Customer.CustomerRow).ID)
        End If


    End Sub

    Public Sub UpdateLoginPanelUserName()
        ' Needs Session("Customer") to be set. The greeting shows last name then first name.
        Me.lblHelloUser.Text = Resources.Resource.Client_MasterPage_Hello & " " & CType(Me.Session("Customer"), Customer.CustomerRow).LastName & " " & CType(Me.Session("Customer"), Customer.CustomerRow).FirstName
    End Sub

    Public Sub TryToLoadPreviousBasket(ByVal CustomerID As String)


        ' Becomes True only when both the current basket and the saved lines had items. That later
        ' sets isBasketNeedToMerge.
        Dim IT2 As Boolean = False

        ' 1) найти данные в корзине TempOrder
        '   2) сравнить с текущей Basket
        '   3) обновить и TempOrder и Basket, приведя обоих в соответствие
        Try

            Dim List As New List(Of TempOrder)
            Dim Bskt As Basket.BasketDataTable
            Bskt = CType(Session("Basket"), Basket.BasketDataTable)

            '   1) связи с БД
            Dim cn As SqlConnection = New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim cmd As SqlCommand
            Dim dr, ditemp, dritem As SqlDataReader
            cn.Open()
            Try
            cmd = New SqlCommand
            With cmd
                .Connection = cn
                .CommandText = "[Order].[sp_GetTempOrders]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@CustomerID", CustomerID)
                dr = .ExecuteReader

                '   заполняем TemOrder
                While dr.Read
                    ' One entry per saved basket line of this customer.
                    List.Add(New TempOrder(dr("ProductID"), dr("Quantity")))
                End While
                dr.Close()


                ' Iterates over a copy because List.Remove below changes the list during the loop.
                ' The same command and connection are reused, with parameters cleared before each
                ' lookup.
                For Each Order As TempOrder In List.ToArray()
                    '               надо найти ProductName
                    .CommandText = "[Catalog].[sp_GetProductNameAndDescription]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", Order.ProductID)
                    ditemp = .ExecuteReader()
                    While ditemp.Read()
                        Order.ProductName = ditemp("Name")
                    End While
                    ditemp.Close()

                    .CommandText = "[Catalog].[sp_GetProductOfferByID]"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@ProductID", Order.ProductID)
                    .Parameters.AddWithValue("@OfferListID", Session("OfferListID"))
                    dritem = .ExecuteReader()
                    If dritem.Read() Then
                    ' Same price rule as GetOfferPrice: the group and product percentages are both
                    ' taken from the list price.
                    Order.Price = dritem("Price") - (dritem("Price") / 100) * Session("GroupDiscount") - ((dritem("Price") / 100) * dritem("Discount"))
                    ' Missing weight or shipping price becomes 0, so the line adds nothing to
                    ' those totals.
                    If Not dritem("Weight") Is DBNull.Value Then
                        Order.Weight = dritem("Weight")
                    Else
                        Order.Weight = 0
                    End If
                    'ShippingPrice
                    If Not dritem("ShippingPrice") Is DBNull.Value Then
                        Order.ShippingPrice = dritem("ShippingPrice")
                    Else
                        Order.ShippingPrice = 0
                    End If
                    Else
                        ' A product with no offer in the customer's offer list is not restored.
                        List.Remove(Order)
                    End If
                    dritem.Close()
                Next

            End With

            Finally
                cn.Close()
            End Try
            ' This reprices lines already in the basket with the new offer list. Restored lines
            ' are added after it, and the UpdateBasket at the end of AuthorizeTheUser_code totals
            ' them.
            Me.UpdateBasket()           'refresh datalist
            If Bskt.Rows.Count > 0 And List.Count > 0 Then
                IT2 = True
            End If
            For Each Order As TempOrder In List
                ' If the product is already in the basket, its amount is added to the existing row
                ' and the new row is discarded. For example, A x2 in the basket plus saved A x3
                ' gives A x5.
                Dim BRNE As Basket.BasketRow = Bskt.NewBasketRow
                With BRNE
                    .ProductID = Order.ProductID
                    .ProductName = Order.ProductName
                    .Price = Order.Price
                    .Amount = Order.Amount
                    .Weight = Order.Weight          'put order weigth from DB
                    .ShippingPrice = Order.ShippingPrice        'put Shipping price from DB
                End With

                Dim flag As Boolean = False
                For Each Item As Basket.BasketRow In Bskt

                    If Item.ProductID = BRNE.ProductID Then
                        With Item
                            .Amount = .Amount + BRNE.Amount
                            flag = True
                        End With
                    End If

                Next

                If flag = False Then
                    Bskt.Rows.Add(BRNE)
                End If
            Next
            Me.Session("Basket") = Bskt    ' merge TempOrders and Basket


            '   3) делаем сравнение TempOrder и Basket
            Dim isExistsInList As Boolean = False
            ' Syncs the saved lines to the merged basket. A product found in the restored list
            ' gets its saved quantity updated to the merged amount. Any other basket line,
            ' including a product dropped above for lacking an offer, is inserted.
            For Each ItemRow As Basket.BasketRow In Bskt
                isExistsInList = False
                For Each Order As TempOrder In List

                    '   сверяем ProductID
                    If ItemRow.ProductID = Order.ProductID Then
                        ' если существует , то UPDATE 
                        SQLData.UpdateTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, ItemRow.ProductID, ItemRow.Amount)
                        isExistsInList = True
                    End If
                Next

                '   если НЕ существует, то INSERT
                If Not isExistsInList Then
                    SQLData.InsertTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, ItemRow.ProductID, ItemRow.Amount)
                Else

                End If
            Next


        Catch ex As Exception
            ' A failure partway leaves whatever merge and sync steps already ran. IT2 may still be
            ' True and set the flag.
            Call msgErr(ex.Message & " at TryToLoadPreviousBasket")
        End Try

        If IT2 Then
            Me.Session.Add("isBasketNeedToMerge", "True")
        End If
    End Sub

    ''' <summary>
    ''' Clears the customer, empties the basket rows while keeping the table, and restores the
    ''' default offer list and group discount. The remembered-login cookie is expired before
    ''' redirecting home.
    ''' </summary>
    Protected Sub btnLogout_Click(ByVal sender As Object, ByVal e As System.EventArgs)


        Session("Customer") = Nothing
        CType(Session("Basket"), Basket.BasketDataTable).Rows.Clear()
        Session("IsAdmin") = "False"
        Session("OfferListID") = Session("DefaultOfferListID")
        Session("GroupDiscount") = Session("DefaultCustomerGroupDiscount")

        If Request.Cookies(m_CookieCollectionName) Is Nothing = False Then
            Dim ck As New HttpCookie(m_CookieCollectionName)
            ck.Expires = Date.Now.AddDays(-1)
            Response.Cookies.Add(ck)
        End If

        Response.Redirect("default.aspx")

    End Sub
#End Region

#Region "TreeView Control"

    ''' <summary>
    ''' формирует путь наверх ко всем родителям начиная с ID
    ''' </summary>
    Protected Function GetRootCategoryID(ByVal ID As String) As String
        ' An empty ID returns "0" without touching the database.
        If ID = "" Then
            Return "0"
        End If

        Dim cn As SqlConnection
        Dim cmd As SqlCommand
        Dim pID As String = ID 'long id
        Dim CategoryID As String = ID
        Dim i As Integer = 0
        cn = New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        cmd = New SqlCommand
        cn.Open()
        With cmd
            .Connection = cn
            .CommandType = CommandType.StoredProcedure
            ' Returns the top-level ancestor, the category whose parent is "0". Each level costs
            ' two queries. For example, chain 7→5→3→0 takes 5 iterations and returns "3", and a
            ' top-level ID returns itself.
            While pID <> "0"
                i = i + 1
                .CommandText = "[Catalog].[sp_GetCategoryParents]"
                .Parameters.Clear()
                .Parameters.AddWithValue("@CategoryID", CategoryID)
                CategoryID = Trim(pID)
                pID = Trim(CType(.ExecuteScalar, String))
                ' The loop gives up after 12 queries and returns "0". A chain of 6 levels needs 11
                ' queries and fits, while 7 levels returns "0". A missing parent trims to "" and
                ' keeps looping until this cap.
                If i >= 12 Then
                    pID = "X2"
                    CategoryID = "0"
                    Exit While
                End If
            End While
        End With
        cn.Close()
        Return CategoryID

    End Function

    ''' <summary>
    ''' create a link for Admin button
    ''' </summary>
    Public Function GetAdminLink() As String
        Dim ADL As String = ""
        ' An unset session value compares equal to "" in VB, so it also gets the root-relative
        ' link. A design subfolder needs one level up.
        If Session("ClientFolder") = "" Then
            ADL = "admin/default.aspx"
        Else
            'this url for tree at sub folders
            ADL = "../admin/default.aspx"
        End If
        Return ADL
    End Function


    Public Sub PopulateNodes()
        ' The tree is rebuilt from a single query and assembled in memory. Nodes show "Name
        ' (count)" with the category ID as value, which the value paths in Page_Load depend on.
        Me.TreeView1.Nodes.Clear()

        ' Create a DataTable from the DB.
        Dim treeViewData As DataTable = GetTreeViewData()

        ' Now get the top-level data from this table.
        Dim threadsView As DataView = GetThreads(treeViewData)

        ' Display the top-level data.
        Dim discussThread As DataRowView
        For Each discussThread In threadsView

            Dim rootNode As New TreeNode
            rootNode.Text = discussThread("Name").ToString() & " (" & discussThread("Products_Count") & ")"
            rootNode.Value = discussThread("ID").ToString()

            Me.TreeView1.Nodes.Add(rootNode)

            ' Add any child nodes using a recursive function.
            AddReplies(treeViewData, rootNode)
        Next


    End Sub

    '------------------------------------------------------------------------------------------------------------------
    '          Получает данные для дерева
    '------------------------------------------------------------------------------------------------------------------
    Public Function GetTreeViewData() As DataTable

        Dim strSQL As String = ""
        'Строка запроса для заказа по категориям.

        strSQL = "SELECT * FROM [Catalog].[Category] WHERE (Products_Count <> 0) AND (Enabled = 'True') ORDER BY CategorySortOrder"

        Dim appSettings As New System.Configuration.AppSettingsReader
        Dim conn As New SqlConnection(System.Configuration.ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Dim da As New SqlDataAdapter(strSQL, conn)
        Dim dt As New DataTable()
        da.Fill(dt)

        Return dt

    End Function

    Public Function GetThreads(ByVal discuss As DataTable) As DataView
        Dim threadsView As New DataView(discuss)
        ' ParentCategory is compared as the string '0'.
        threadsView.RowFilter = "ParentCategory='0'"
        Return threadsView
    End Function

    ''' <summary>
    ''' Depth-first: each child is added and then filled before its next sibling. Recursion stops at
    ''' categories with no children, so the parent links must form a tree.
    ''' </summary>
    Public Sub AddReplies(ByVal messages As DataTable, ByVal node As TreeNode)
        Dim repliesView As DataView = GetReplies(messages, node.Value)
        Dim reply As DataRowView
        For Each reply In repliesView

            Dim replyNode As New TreeNode
            replyNode.Text = reply("Name").ToString() & " (" & reply("Products_Count") & ")"
            replyNode.Value = reply("ID").ToString()
            node.ChildNodes.Add(replyNode)


            AddReplies(messages, replyNode)
        Next
    End Sub

    Public Function GetReplies(ByVal messages As DataTable, ByVal messageID As String) As DataView
        Dim repliesView As New DataView(messages)

        ' Selects the rows whose parent is the given node value.
        repliesView.RowFilter = "ParentCategory='" & messageID & "'"
        Return repliesView
    End Function

    Protected Sub treeViewKurs_SelectedNodeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView1.SelectedNodeChanged
        ' Page_Load reads this ValuePath back as Path and splits it on "_". Expansion therefore
        ' depends on the tree's path separator producing that character.
        Response.Redirect("Catalog.aspx?CategoryID=" & TreeView1.SelectedNode.Value & "&Path=" & TreeView1.SelectedNode.ValuePath)

    End Sub
#End Region

#Region "Subscribing to News"
    ''' <summary>
    ''' Event Handler for Subscribing button
    ''' </summary>
    Protected Sub ImageButton1_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs)
        ' URL-encoding keeps characters such as '&' or '+' in the address from breaking the query
        ' string.
        Page.Response.Redirect("Subscribe.aspx?" & "EmailToSubscribe=" & Server.UrlEncode(txtEmail.Text))
    End Sub
#End Region

End Class
