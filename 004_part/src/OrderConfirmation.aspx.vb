' Runs the checkout wizard for a signed-in customer. A MultiView steps through the delivery
' contact, the shipping method and the payment type, then shows a summary and the placed-order
' screen. Page_Load fills the shipping, payment and contact lists on the first request, from
' database views and the session contact table. The step buttons mostly just switch views, while
' btnNextToConfirmation_Click copies the choices into the summary and stores the shipping cost in
' session for UpdateBasket. btnConfirm_Click writes the order, its items and a notification on one
' reused command, builds a hidden payment form for the module resolved in btnGoToConfirm3_Click,
' mails the customer, the shop and the SMS addresses, and then empties the basket. Amounts are
' kept in session in a base currency and are divided by a currency rate whenever they are shown or
' sent to a gateway.
Imports System.Text
Imports System.Configuration
Imports System.Net.Mail
Imports System.Web.Mail
Imports dotNETforce.net
Imports System.Web.UI.WebControls
Imports System.Security.Cryptography
Imports Currency

Partial Class OrderConfirmation
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs before the page's controls are created, so the culture set here applies to every
    ''' Resources.Resource string and Format call used further down.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Appends a timestamped entry to the debug text box, but only while Session("isDebug") is
    ''' True; otherwise the call does nothing, so it can stay in every code path. Passing
    ''' isNewLine=False omits the trailing carriage return, so the next entry continues on the same
    ''' line.
    ''' </summary>
    Public Sub Trace_writeTraceInfo(ByVal strValue As String, Optional ByVal isNewLine As Boolean = True)
        If Session("isDebug") = True Then
            If isNewLine = True Then
                txtDegubInfo.Text &= String.Format("{0}{1}{2}{3}", Now.ToString, vbTab, strValue, vbCr)
            Else
                txtDegubInfo.Text &= String.Format("{0}{1}{2}", Now.ToString, vbTab, strValue)
            End If
        End If
    End Sub

    Public Sub Trace_cleanInfo()
        txtDegubInfo.Text = ""

    End Sub

    ''' <summary>
    ''' Encodes text for HTML, then replaces any remaining apostrophes with &amp;#39;. Several
    ''' callers place the result inside single-quoted attributes (value='...') in the payment forms,
    ''' and there a raw apostrophe would end the value early. Nothing becomes an empty string
    ''' instead of causing an error.
    ''' </summary>
    Private Function EncodeHtml(ByVal value As String) As String
        If value Is Nothing Then
            Return String.Empty
        End If
        Return Server.HtmlEncode(value).Replace("'", "&#39;")
    End Function

    ''' <summary>
    ''' A visitor with no customer in session gets view 0 and nothing else is loaded. On a
    ''' customer's first request, the handler picks the starting view from the cmd query value and
    ''' fills the shipping, payment and contact lists. It preselects the first method, the first
    ''' payment type and the base contact, and disables each Next button whose list came back empty.
    ''' Later postbacks only write trace lines.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Shows the panel that holds the text written by Trace_writeTraceInfo.
        If Session("isDebug") = True Then
            dvTracePanel.Visible = True
        End If

        ' Without a Customer row in session only view 0 is shown; MultiView1_ActiveViewChanged
        ' reacts when that view becomes active.
        If Session("Customer") Is Nothing Then
            MultiView1.ActiveViewIndex = 0
        Else
            Trace_writeTraceInfo("PostBack - Customer isnot Nothing", True)

            Page.Title = Session("ShopName") & " - " & _
            Resources.Resource.Client_OrderConfirmation_DrawUpOrder
            Try
                If Not Page.IsPostBack Then
                    Trace_writeTraceInfo("Not Page.IsPostBack = true ", True)

                    ' cmd=step1 opens the contact step and cmd=step2 opens the shipping-method
                    ' step; any other value leaves the view that the markup sets.
                    If (Page.Request.Item("cmd") = "step1") Then
                        MultiView1.ActiveViewIndex = 1
                    End If
                    If (Page.Request.Item("cmd") = "step2") Then
                        MultiView1.ActiveViewIndex = 2
                    End If

                    ' The payment module starts out empty. Besides this line,
                    ' btnGoToConfirm3_Click is the only code that stores a value here. An empty
                    ' value makes btnConfirm_Click fall to its Case Else, which hides the payment
                    ' button.
                    ViewState.Add("PaymentModule", "")
                    Trace_writeTraceInfo("Not Page.IsPostBack = true ---- Step 1 Start", True)

                    ''' Shipping methods and payment types
                    Dim connectionForPaymentMethods As SqlClient.SqlConnection
                    Dim commandForPaymentMethods As SqlClient.SqlCommand
                    Dim readerForPaymentMethods As SqlClient.SqlDataReader
                    ' One connection serves both list queries. The first reader has to be closed
                    ' before the same command runs the second query, because by default a
                    ' connection allows only one open reader at a time.
                    connectionForPaymentMethods = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                    connectionForPaymentMethods.Open()
                    Dim dtCurrency As New CurrencyDataTable
                    commandForPaymentMethods = New SqlClient.SqlCommand()
                    With commandForPaymentMethods
                        .Connection = connectionForPaymentMethods
                        .CommandText = "SELECT * FROM [Order].[view_GetShippingMethods] ORDER BY OrderIndex"
                        .CommandType = CommandType.Text
                        readerForPaymentMethods = .ExecuteReader
                        Dim item As ListItem
                        While readerForPaymentMethods.Read
                            item = New ListItem
                            ' The item text is HTML: the bold name, the shipping price text (empty
                            ' when the module's price is zero) and an indented description. For
                            ' modules 2 and 3, building that price text opens a further connection
                            ' for each row. The value is the ShippingModuleID, which
                            ' GetShippingPrice and sp_GetShippingMethodNameByID later use to price
                            ' and name the choice.
                            item.Text = "<b>" & readerForPaymentMethods("Name") _
                                & "</b>" & " " & GetStringShippingPriceFull(readerForPaymentMethods("ShippingModuleID")) & "<br />&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & readerForPaymentMethods("Description")
                            item.Value = readerForPaymentMethods("ShippingModuleID")
                            ShippingMethod.Items.Add(item)
                        End While
                        readerForPaymentMethods.Close()

                        .CommandText = "SELECT * FROM [Order].[view_GetPaymentTypes] ORDER BY OrderIndex"
                        .CommandType = CommandType.Text
                        readerForPaymentMethods = .ExecuteReader
                        Dim item2 As ListItem
                        While readerForPaymentMethods.Read
                            item2 = New ListItem
                            item2.Text = "<b>" & readerForPaymentMethods("Name") _
                                & "</b><br />&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & readerForPaymentMethods("Description")
                            ' Payment types are keyed by their Name, not by an ID.
                            ' btnGoToConfirm3_Click looks up the payment module by this name, and
                            ' sp_InsertOrder stores the name as the payment type.
                            item2.Value = readerForPaymentMethods("Name")
                            PaymentType.Items.Add(item2)
                        End While
                        readerForPaymentMethods.Close()
                    End With
                    connectionForPaymentMethods.Close()

                    Trace_writeTraceInfo("Not Page.IsPostBack = true ---- Step 2 ", True)
                    ' Builds one HTML item for each saved contact in Session("CustomerContacts").
                    ' Zone, zip, fax and ICQ appear only when they are non-blank after trimming,
                    ' while name, country, city, address, phone and e-mail always appear. Every
                    ' stored value goes through EncodeHtml because the item text is rendered as
                    ' markup.
                    For Each roCustomerContacts As CustomerContact.CustomerContactRow In CType(Session("CustomerContacts"), CustomerContact.CustomerContactDataTable)
                        Dim li As ListItem = New ListItem

                        li.Text = "<b>" & Resources.Resource.Client_OrderConfirmation_ContactPerson _
                            & ":</b>&nbsp;" & EncodeHtml(roCustomerContacts.Name)
                        ' The contact whose ID equals the customer's BaseContact gets the
                        ' contact-person resource text repeated after its name.
                        If roCustomerContacts.ID = CType(Session("Customer"), Customer.CustomerRow).BaseContact Then
                            li.Text += "&nbsp;" & Resources.Resource.Client_OrderConfirmation_ContactPerson
                        End If

                        li.Text += "<br />"

                        li.Text += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" _
                            & Resources.Resource.Client_OrderConfirmation_Country & "</b>&nbsp;" _
                            & EncodeHtml(roCustomerContacts.Country) & "<br />"

                        li.Text += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" _
                            & Resources.Resource.Client_OrderConfirmationt_City & "</b>&nbsp;" _
                            & EncodeHtml(roCustomerContacts.City) & "<br />"

                        If roCustomerContacts.Zone.Trim = "" Then
                        Else
                            li.Text += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" _
                                & Resources.Resource.Client_OrderConfirmation_Region & "</b>&nbsp;" _
                                & EncodeHtml(roCustomerContacts.Zone) & "<br />"
                        End If

                        If roCustomerContacts.Zip.Trim = "" Then
                        Else
                            li.Text += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" _
                                & Resources.Resource.Client_OrderConfirmation_Postcode & "</b>&nbsp;" _
                                & EncodeHtml(roCustomerContacts.Zip) & "<br />"
                        End If

                        li.Text += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" _
                            & Resources.Resource.Client_OrderConfirmation_Address & "</b>&nbsp;" _
                            & EncodeHtml(roCustomerContacts.Address) & "<br />"

                        li.Text += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" _
                            & Resources.Resource.Client_OrderConfirmation_Phone & "</b>&nbsp;" _
                            & EncodeHtml(roCustomerContacts.Phone) & "<br />"

                        If roCustomerContacts.Fax.Trim = "" Then
                        Else
                            li.Text += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" _
                                & Resources.Resource.Client_OrderConfirmation_Fax & "</b>&nbsp;" _
                                & EncodeHtml(roCustomerContacts.Fax) & "<br />"
                        End If

                        li.Text += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>E-mail:</b>&nbsp;" _
                            & EncodeHtml(roCustomerContacts.Email) & "<br />"

                        If roCustomerContacts.ICQ.Trim = "" Then
                        Else
                            li.Text += "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>ICQ:</b>&nbsp;" _
                                & EncodeHtml(roCustomerContacts.ICQ)
                        End If
                        ' The same ListItem instance goes into both the delivery list and the
                        ' billing list. Setting Selected on it through one list therefore marks it
                        ' in the other list as well.
                        li.Value = roCustomerContacts.ID
                        CustomerContacts.Items.Add(li)
                        CustomerContactsBayers.Items.Add(li)
                    Next


                    Trace_writeTraceInfo("Not Page.IsPostBack = true ---- Step 3 ", True)

                    ' When a list is empty there is nothing to choose, so the Next button for that
                    ' step is disabled instead of index 0 being selected.
                    If ShippingMethod.Items.Count > 0 Then
                        ShippingMethod.SelectedIndex = 0
                    Else
                        btnNextToPaymentType.Enabled = False
                    End If
                    If PaymentType.Items.Count > 0 Then
                        PaymentType.SelectedIndex = 0
                    Else
                        btnNextToConfirmation.Enabled = False

                    End If

                    ' Preselects the customer's base contact for delivery; if no item's value
                    ' matches BaseContact, the first contact is used. With no contacts at all, the
                    ' no-address panel is shown and the user cannot continue to the shipping step.
                    If CustomerContacts.Items.Count > 0 Then
                        Dim blnSelectedContact As Boolean = False

                        For Each li As ListItem In CustomerContacts.Items
                            If li.Value = CType(Session("Customer"), Customer.CustomerRow).BaseContact Then
                                li.Selected = True
                                blnSelectedContact = True
                                Exit For
                            End If
                        Next

                        If Not blnSelectedContact Then
                            CustomerContacts.SelectedIndex = 0
                        End If
                        pnlNoDeliveryAddress.Visible = False
                    Else
                        pnlNoDeliveryAddress.Visible = True
                        btnNextToShippingMethod.Enabled = False
                    End If

                    Trace_writeTraceInfo("Not Page.IsPostBack = true ---- Step 4 CustomerContacts.Items.Count = " & CustomerContacts.Items.Count, True)

                    ' Applies the same base-contact preselection to the billing list. Because its
                    ' items are shared with CustomerContacts, a match found above is already
                    ' selected here. An empty billing list also blocks the shipping step.
                    If CustomerContactsBayers.Items.Count > 0 Then
                        Dim blnSelectedContact As Boolean = False

                        For Each li As ListItem In CustomerContactsBayers.Items
                            If li.Value = CType(Session("Customer"), Customer.CustomerRow).BaseContact Then
                                li.Selected = True
                                blnSelectedContact = True
                                Exit For
                            End If
                        Next

                        If Not blnSelectedContact Then
                            CustomerContacts.SelectedIndex = 0
                        End If

                    Else
                        btnNextToShippingMethod.Enabled = False
                    End If


                    Trace_writeTraceInfo("Not Page.IsPostBack = true ---- Step 5 End load", True)
                End If
                Trace_writeTraceInfo("----------------- end load --------------------", True)
            Catch ex As Exception
                Trace_writeTraceInfo("Exception at load - Ex: " & ex.Message, True)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Recomputes the basket labels using the currency rate that is currently stored in session.
    ''' </summary>
    Private Sub OnCurrencyChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        UpdateBasket()
    End Sub

    ''' <summary>
    ''' Shows the basket and the order totals in the current currency: goods, order-price discount,
    ''' shipping (Session("TotalShippingPrice")) and the sum to pay, as the order views show them.
    ''' </summary>
    Private Sub UpdateBasket()
        DataListBasket.DataSource = Session("Basket")
        DataListBasket.DataBind()

        ' Every session amount is in the base currency, and dividing by the current rate converts
        ' it. Example: TotalPriceInteger 1000 at rate 25 gives 40.00, an OrderDiscount of 5 gives
        ' 2.00, and TotalShippingPrice 250 gives 10.00, so the total label shows 48.00. Nothing
        ' here catches errors, so a rate of 0, including a missing one converted by CDec, makes
        ' the division throw.
        Dim rate As Decimal = CDec(Session("CurrentCurrencyRate"))
        Dim code As String = CStr(Session("CurrentCurrencyCode"))
        Dim total As Decimal = Math.Round(CDec(Session("TotalPriceInteger")) / rate, 2)
        ' The discount is taken as a percentage of the goods total after it has been converted and
        ' rounded, and it is then rounded again. The final label therefore equals the three
        ' displayed figures combined.
        Dim discount As Decimal = Math.Round(total / 100 * CDec(Session("OrderDiscount")), 2)
        Dim shipping As Decimal = Math.Round(CDec(Session("TotalShippingPrice")) / rate, 2)
        lblTotalOrderPrice.Text = Format(total, "##,##0.00") & " " & code
        lblOrderDiscount.Text = "-" & Format(discount, "##,##0.00") & " " & code & " (" & Session("OrderDiscount") & "%)"
        lblShippingPrice.Text = "+" & Format(shipping, "##,##0.00") & " " & code
        lblTotalPrice.Text = Format(total - discount + shipping, "##,##0.00") & " " & code
    End Sub

    ''' <summary>
    ''' Fills the summary view (index 4) from the chosen contacts, shipping method and payment type;
    ''' the shipping cost is kept in Session("TotalShippingPrice") for the order.
    ''' </summary>
    Protected Sub btnNextToConfirmation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' One pass over the contacts fills both summary panels, and a single contact may be both
        ' the delivery and the billing contact. Each contact ID is compared with the list's string
        ' SelectedValue through VB's implicit conversion.
        For Each roCustomerContacts As CustomerContact.CustomerContactRow In CType(Session("CustomerContacts"), CustomerContact.CustomerContactDataTable)
            If roCustomerContacts.ID = CustomerContacts.SelectedValue Then
                lblShippingName.Text = EncodeHtml(roCustomerContacts.Name)
                lblShippingInfo.Text = StringProcessing.ConvertToLinedAddress(roCustomerContacts)
            End If
            If roCustomerContacts.ID = CustomerContactsBayers.SelectedValue Then
                lblBillingName.Text = EncodeHtml(roCustomerContacts.Name)
                lblBillingInfo.Text = StringProcessing.ConvertToLinedAddress(roCustomerContacts)
            End If
        Next
        ' Copies the full HTML item text, including the price and description, into the summary
        ' labels.
        lblShippingMethod.Text = ShippingMethod.SelectedItem.Text
        lblPaymentType.Text = PaymentType.SelectedItem.Text

        ' The shipping cost is recomputed from the current method each time the summary is built.
        ' Going back and changing the method therefore updates the amount that btnConfirm_Click
        ' later stores with the order. UpdateBasket has to run after this line for the new cost to
        ' appear.
        Session("TotalShippingPrice") = GetShippingPrice(ShippingMethod.SelectedValue)
        UpdateBasket()
        MultiView1.ActiveViewIndex = 4
    End Sub

    ''' <summary>
    ''' Получить в нужной валюте строку с форматом " - # Руб."
    ''' </summary>
    Private Function GetStringShippingPriceFull(ByVal ModuleID As String) As String
        Dim returnValue As String = ""
        Dim shipingPriceFull As Decimal = 0
        Try
            shipingPriceFull = GetShippingPriceFull(ModuleID)
            Dim CurrencyValue As Decimal
            ' Finds the rate of the session's current currency in the currency table. The loop
            ' does not stop at a match, so the last matching row wins. If no row matches,
            ' CurrencyValue stays 0, the division below throws, and the Catch only logs it, so the
            ' caller gets an empty string.
            For Each roCurrency As CurrencyRow In CType(Session("Currency"), CurrencyDataTable)
                If roCurrency.CurrencyISO3 = Session("CurrentCurrency") Then
                    CurrencyValue = roCurrency.CurrencyValue
                End If
            Next
            ' A zero price produces no text at all, so the item shows only its name and
            ' description. Example: a price of 300 at CurrencyValue 30 gives " - 10.00 " followed
            ' by the session's currency code.
            If shipingPriceFull <> Decimal.Zero Then
                returnValue = " - " & Format(Math.Round(shipingPriceFull / CurrencyValue, 2), "##,##0.00") & " " & Session("CurrentCurrencyCode")
            Else
                returnValue = ""
            End If
        Catch ex As Exception
            ' Any failure, including a database error inside GetShippingPriceFull, only reaches
            ' the trace, and the caller gets an empty price text.
            Trace_writeTraceInfo("Exception at GetStringShippingPriceFull - Ex: " & ex.Message, True)
        End Try
        GetStringShippingPriceFull = returnValue
    End Function

    ''' <summary>
    ''' Formats a price exactly as GetStringShippingPriceFull does, but takes the price from
    ''' GetShippingPrice.
    ''' </summary>
    Private Function GetStringShippingPrice(ByVal ModuleID As String) As String
        Dim returnValue As String = ""
        Dim shipingPrice As Decimal
        Try
            shipingPrice = GetShippingPrice(ModuleID)
            Dim CurrencyValue As Decimal
            For Each roCurrency As CurrencyRow In CType(Session("Currency"), CurrencyDataTable)
                If roCurrency.CurrencyISO3 = Session("CurrentCurrency") Then
                    CurrencyValue = roCurrency.CurrencyValue
                End If
            Next
            If shipingPrice <> Decimal.Zero Then
                returnValue = " - " & Format(Math.Round(shipingPrice / CurrencyValue, 2), "##,##0.00") & " " & Session("CurrentCurrencyCode")
            Else
                returnValue = ""
            End If
        Catch ex As Exception
            Trace_writeTraceInfo("Exception at GetStringShippingPriceFull - Ex: " & ex.Message, True)
        End Try
        GetStringShippingPrice = returnValue
    End Function

    ''' <summary>
    ''' Returns a shipping price in the base currency for a module ID given as a string. For "2" it
    ''' reads a flat amount from the module's settings. For "3" it multiplies
    ''' Session("TotalShippingWeight") by a rate read from the settings. For "4" it takes
    ''' Session("TotalShippingPricebyProducts"), and any other ID gives 0. Any exception is logged,
    ''' and the price found up to that point is returned, usually 0.
    ''' </summary>
    Private Function GetShippingPriceFull(ByVal ModuleID As String) As Decimal
        Dim shipingPrice As Decimal = 0
        Try
            Select Case ModuleID
                Case "2"
                    Dim connectionForShippingCostModule As SqlClient.SqlConnection
                    Dim commandForShippingCostModule As SqlClient.SqlCommand
                    Dim readerForShippingCostModule As SqlClient.SqlDataReader
                    connectionForShippingCostModule = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                    connectionForShippingCostModule.Open()

                    commandForShippingCostModule = New SqlClient.SqlCommand()
                    With commandForShippingCostModule
                        .Connection = connectionForShippingCostModule
                        ' Settings arrive as name/value rows. Only a row whose SettingName matches
                        ' the case label sets the price, and if several rows match, the last one
                        ' wins. With no matching row the price stays 0.
                        .CommandText = "[Settings].[sp_GetShippingModuleSettings]"
                        .CommandType = CommandType.StoredProcedure
                        .Parameters.AddWithValue("@ModuleID", 2)
                        readerForShippingCostModule = .ExecuteReader

                        Dim sname As String
                        While readerForShippingCostModule.Read
                            sname = readerForShippingCostModule("SettingName")
                            Select Case sname
                                Case "Стоимость доставки"
                                    shipingPrice = readerForShippingCostModule("SettingValue")
                            End Select
                        End While
                        readerForShippingCostModule.Close()
                    End With
                    connectionForShippingCostModule.Close()

                Case "3"
                    Dim connectionForShippingCostModule As SqlClient.SqlConnection
                    Dim commandForShippingCostModule As SqlClient.SqlCommand
                    Dim readerForShippingCostModule As SqlClient.SqlDataReader
                    connectionForShippingCostModule = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                    connectionForShippingCostModule.Open()

                    commandForShippingCostModule = New SqlClient.SqlCommand()
                    With commandForShippingCostModule
                        .Connection = connectionForShippingCostModule
                        .CommandText = "[Settings].[sp_GetShippingModuleSettings]"
                        .CommandType = CommandType.StoredProcedure
                        .Parameters.AddWithValue("@ModuleID", 3)
                        readerForShippingCostModule = .ExecuteReader

                        Dim sname As String
                        While readerForShippingCostModule.Read
                            sname = readerForShippingCostModule("SettingName")
                            Select Case sname
                                Case "Стоимость доставки 1 кг."
                                    ' Example: a total weight of 2.5 with a setting value of 120
                                    ' gives 300. A missing weight converts to 0, which makes the
                                    ' price 0.
                                    shipingPrice = CDec(Session("TotalShippingWeight")) * CType(readerForShippingCostModule("SettingValue"), Decimal)
                            End Select
                        End While
                        readerForShippingCostModule.Close()
                    End With
                    connectionForShippingCostModule.Close()
                Case "4"
                    ' The session object is converted implicitly, so a missing value yields 0.
                    shipingPrice = Session("TotalShippingPricebyProducts")
                Case Else
                    Return Decimal.Zero
            End Select
        Catch ex As Exception
            Trace_writeTraceInfo(String.Format("Exception at GetShippingPriceFull(ByVal ModuleName As String = '{0}')  - Ex: {1}", ModuleID, ex.Message), True)
        End Try
        Return shipingPrice
    End Function

    ''' <summary>
    ''' Uses the same pricing rules as GetShippingPriceFull, with the cases in a different order and
    ''' ID "1" listed explicitly as free. btnNextToConfirmation_Click stores its result as
    ''' Session("TotalShippingPrice"). That value is saved with the order and added to the total in
    ''' UpdateBasket.
    ''' </summary>
    Private Function GetShippingPrice(ByVal ModuleID As String) As Decimal
        Dim shipingPrice As Decimal
        Try
            Select Case ModuleID
                Case "3"
                    Dim connectionForShippingCostModule As SqlClient.SqlConnection
                    Dim commandForShippingCostModule As SqlClient.SqlCommand
                    Dim readerForShippingCostModule As SqlClient.SqlDataReader
                    connectionForShippingCostModule = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                    connectionForShippingCostModule.Open()

                    commandForShippingCostModule = New SqlClient.SqlCommand()
                    With commandForShippingCostModule
                        .Connection = connectionForShippingCostModule
                        .CommandText = "[Settings].[sp_GetShippingModuleSettings]"
                        .CommandType = CommandType.StoredProcedure
                        .Parameters.AddWithValue("@ModuleID", 3)
                        readerForShippingCostModule = .ExecuteReader

                        Dim sname As String
                        While readerForShippingCostModule.Read
                            sname = readerForShippingCostModule("SettingName")
                            Select Case sname
                                Case "Стоимость доставки 1 кг."
                                    shipingPrice = CDec(Session("TotalShippingWeight")) * CType(readerForShippingCostModule("SettingValue"), Decimal)
                            End Select
                        End While
                        readerForShippingCostModule.Close()
                    End With
                    connectionForShippingCostModule.Close()


                Case "2"
                    Dim connectionForShippingCostModule As SqlClient.SqlConnection
                    Dim commandForShippingCostModule As SqlClient.SqlCommand
                    Dim readerForShippingCostModule As SqlClient.SqlDataReader
                    connectionForShippingCostModule = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
                    connectionForShippingCostModule.Open()

                    commandForShippingCostModule = New SqlClient.SqlCommand()
                    With commandForShippingCostModule
                        .Connection = connectionForShippingCostModule
                        .CommandText = "[Settings].[sp_GetShippingModuleSettings]"
                        .CommandType = CommandType.StoredProcedure
                        .Parameters.AddWithValue("@ModuleID", 2)
                        readerForShippingCostModule = .ExecuteReader

                        Dim sname As String
                        While readerForShippingCostModule.Read
                            sname = readerForShippingCostModule("SettingName")
                            Select Case sname
                                Case "Стоимость доставки"
                                    shipingPrice = readerForShippingCostModule("SettingValue")
                            End Select
                        End While
                        readerForShippingCostModule.Close()
                    End With
                    connectionForShippingCostModule.Close()

                Case "4"
                    ' CType converts the session object, and Nothing becomes 0.
                    shipingPrice = CType(Session("TotalShippingPricebyProducts"), Decimal)

                Case "1"
                    Return Decimal.Zero
                Case Else
                    Return Decimal.Zero
            End Select
        Catch ex As Exception
            Trace_writeTraceInfo(String.Format("Exception at GetShippingPrice(ByVal ModuleName As String = '{0}')  - Ex: {1}", ModuleID, ex.Message), True)
        End Try
        Return shipingPrice
    End Function

    ''' <summary>
    ''' The views used on this page are: 0 for no customer, 1 contact, 2 shipping method, 3 payment
    ''' type, 4 summary, 5 after the order and 6 opened from the billing-address link. The plain
    ''' step buttons only switch views. The list selections are read later, by
    ''' btnNextToConfirmation_Click and btnConfirm_Click.
    ''' </summary>
    Protected Sub btnNextToPaymentType_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MultiView1.ActiveViewIndex = 3
    End Sub

    Protected Sub btnBackToShippingMethod_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MultiView1.ActiveViewIndex = 2
    End Sub

    ''' <summary>
    ''' Leaves summary-edit mode. It hides the return-to-summary buttons that the llbChange*
    ''' handlers show and brings back the normal Next and Back buttons, then opens the payment step.
    ''' </summary>
    Protected Sub btnBackToPaymentType_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnGoToConfirm1.Visible = False
        btnGoToConfirm2.Visible = False
        btnGoToConfirm3.Visible = False

        btnNextToConfirmation.Visible = True
        btnNextToPaymentType.Visible = True
        btnNextToShippingMethod.Visible = True
        btnBackToContact.Visible = True
        btnBackToShippingMethod.Visible = True
        MultiView1.ActiveViewIndex = 3
    End Sub

    Protected Sub btnNextToShippingMethod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNextToShippingMethod.Click
        MultiView1.ActiveViewIndex = 2
    End Sub

    Protected Sub btnBackToContact_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MultiView1.ActiveViewIndex = 1
    End Sub

    ''' <summary>
    ''' Places the order in this order: trial-limit and empty-basket checks, insert the order row
    ''' and read back its ID, insert both item tables and a notification, build the gateway form,
    ''' close the connection, send mails and SMS texts, clear the basket, and finally redirect when
    ''' a gateway form was built.
    ''' </summary>
    Protected Sub btnConfirm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConfirm.Click
        lblInfo.Visible = False
        ' When the trial limit is reached, nothing is written and a fixed message is shown
        ' instead.
        If (LanvoLin.TrialLimit.isOrderTrialLimitOver) Then
            lblInfo.Visible = True
            lblInfo.Text = "Вы не можете больше оформлять заказы. Приобретите полную версию."
            Exit Sub
        End If
        ' Strips angle and curly brackets and turns semicolons into full stops before the comment
        ' is stored and placed in the HTML mail. The cleaned text is also written back to the box.
        txtComments.Text = txtComments.Text.Replace("<", "")
        txtComments.Text = txtComments.Text.Replace(">", "")
        txtComments.Text = txtComments.Text.Replace("{", "")
        txtComments.Text = txtComments.Text.Replace("}", "")
        txtComments.Text = txtComments.Text.Replace(";", ".")

        Dim isSuccess As Boolean = True
        Dim errorMessage As String = ""

        ' An empty basket sends the user back to the cart. By default Response.Redirect ends the
        ' response, so the Exit Sub is reached only if that ending is suppressed.
        If CType(Session("Basket"), Basket.BasketDataTable).Rows.Count = 0 Then
            Page.Response.Redirect("ShoppingCart.aspx")
            Exit Sub
        End If

        ' Captured once. The same timestamp goes to sp_InsertOrder and is then used with the
        ' customer ID to find the new row through sp_GetOrderID, so both calls must receive
        ' exactly this value.
        Dim dateCreate As DateTime = Now
        ' adding order
        Dim customerEmail As String = ""

        Dim strOrderTable As String = ""
        Dim ShippingMetodName As String = ""

        ' The HTML item table for the confirmation mail is built alongside the inserts. It is
        ' closed with a total row after the connection has been closed.
        strOrderTable &= "<table width=""100%"" border=""0"" cellspacing=""1"" cellpadding=""2"">"
        strOrderTable &= "<td ><p align=""left"">" & Resources.Resource.Client_OrderConfirmation_Name & "</td>"
        strOrderTable &= "<td width=""240"">" & Resources.Resource.Client_OrderConfirmation_Count & "</td>"
        strOrderTable &= "<td width=""200"">" & Resources.Resource.Client_OrderConfirmation_Cost & "</td></tr>"

        Dim blnGoToPayment As Boolean
        Dim OrderID As Integer
        Dim connectionForOrder As SqlClient.SqlConnection
        Dim commandForOrder As SqlClient.SqlCommand
        Dim readerForOrder As SqlClient.SqlDataReader
        ' One connection and one command carry every statement of the order. Each step clears
        ' Parameters first, because the command is reused and the previous procedure's parameters
        ' would otherwise be sent along with the next one.
        connectionForOrder = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        connectionForOrder.Open()

        commandForOrder = New SqlClient.SqlCommand()
        With commandForOrder
            .Connection = connectionForOrder

            Dim ShippingMetodNameResult As Object

            .CommandText = "[Order].[sp_GetShippingMethodNameByID]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@ShippingMethodID", ShippingMethod.SelectedValue)
            ' ExecuteScalar returns Nothing when no row comes back, which leaves the method name
            ' empty. The order row stores this name, not the module ID.
            ShippingMetodNameResult = .ExecuteScalar()
            If ShippingMetodNameResult IsNot Nothing Then
                ShippingMetodName = ShippingMetodNameResult.ToString()
            End If

            ' inserting new order
            .CommandText = "[Order].[sp_InsertOrder]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@CustomerID", CType(Session("Customer"), Customer.CustomerRow).ID)
            .Parameters.AddWithValue("@ShippingMethod", ShippingMetodName)
            .Parameters.AddWithValue("@PaymentType", PaymentType.SelectedValue)
            ' New orders start with status 1 and affiliate 0. Amounts are sent as base-currency
            ' session values, together with the currency code and rate in effect at the time.
            .Parameters.AddWithValue("@OrderStatusID", 1)
            .Parameters.AddWithValue("@AffiliateID", 0)
            .Parameters.AddWithValue("@ShippingCost", Session("TotalShippingPrice"))
            .Parameters.AddWithValue("@OrderDiscount", Session("OrderDiscount"))
            .Parameters.AddWithValue("@CustomerIP", Request.UserHostAddress)
            .Parameters.AddWithValue("@Sum", Session("TotalPriceInteger"))
            .Parameters.AddWithValue("@OrderDate", dateCreate)
            .Parameters.AddWithValue("@PaymentDate", Now)
            If (txtComments.Text.Trim = "") Then
                .Parameters.AddWithValue("@CustomerComment", DBNull.Value)
            Else
                .Parameters.AddWithValue("@CustomerComment", txtComments.Text)
            End If
            .Parameters.AddWithValue("@CurrencyCode", Session("CurrentCurrencyCode"))
            .Parameters.AddWithValue("@CurrencyValue", Session("CurrentCurrencyRate"))
            ' Adds the delivery parameters from the contact selected in CustomerContacts and the
            ' billing parameters from the one selected in CustomerContactsBayers; a contact chosen
            ' for both adds both sets. Empty zone, zip, phone and fax values become NULL. The
            ' billing contact's e-mail is the address the confirmation mail is sent to.
            For Each roCustomerContacts As CustomerContact.CustomerContactRow In CType(Session("CustomerContacts"), CustomerContact.CustomerContactDataTable)
                If roCustomerContacts.ID = CustomerContacts.SelectedValue Then
                    .Parameters.AddWithValue("@ShippingName", roCustomerContacts.Name)
                    .Parameters.AddWithValue("@ShippingCountry", roCustomerContacts.Country)
                    If roCustomerContacts.Zone = "" Then
                        .Parameters.AddWithValue("@ShippingZone", DBNull.Value)
                    Else
                        .Parameters.AddWithValue("@ShippingZone", roCustomerContacts.Zone)
                    End If
                    .Parameters.AddWithValue("@ShippingCity", roCustomerContacts.City)
                    If roCustomerContacts.Zip = "" Then
                        .Parameters.AddWithValue("@ShippingZip", DBNull.Value)
                    Else
                        .Parameters.AddWithValue("@ShippingZip", roCustomerContacts.Zip)
                    End If
                    .Parameters.AddWithValue("@ShippingAddress", roCustomerContacts.Address)
                    .Parameters.AddWithValue("@ShippingEmail", roCustomerContacts.Email)
                    If roCustomerContacts.Phone = "" Then
                        .Parameters.AddWithValue("@ShippingTelephone", DBNull.Value)
                    Else
                        .Parameters.AddWithValue("@ShippingTelephone", roCustomerContacts.Phone)
                    End If

                    If roCustomerContacts.Fax = "" Then
                        .Parameters.AddWithValue("@ShippingFax", DBNull.Value)
                    Else
                        .Parameters.AddWithValue("@ShippingFax", roCustomerContacts.Fax)
                    End If

                End If

                If roCustomerContacts.ID = CustomerContactsBayers.SelectedValue Then
                    .Parameters.AddWithValue("@BillingName", roCustomerContacts.Name)
                    .Parameters.AddWithValue("@BillingCountry", roCustomerContacts.Country)
                    If roCustomerContacts.Zone = "" Then
                        .Parameters.AddWithValue("@BillingZone", DBNull.Value)
                    Else
                        .Parameters.AddWithValue("@BillingZone", roCustomerContacts.Zone)
                    End If
                    .Parameters.AddWithValue("@BillingCity", roCustomerContacts.City)
                    If roCustomerContacts.Zip = "" Then
                        .Parameters.AddWithValue("@BillingZip", DBNull.Value)
                    Else
                        .Parameters.AddWithValue("@BillingZip", roCustomerContacts.Zip)
                    End If
                    .Parameters.AddWithValue("@BillingAddress", roCustomerContacts.Address)
                    .Parameters.AddWithValue("@BillingEmail", roCustomerContacts.Email)
                    If roCustomerContacts.Phone = "" Then
                        .Parameters.AddWithValue("@BillingTelephone", DBNull.Value)
                    Else
                        .Parameters.AddWithValue("@BillingTelephone", roCustomerContacts.Phone)
                    End If
                    If roCustomerContacts.Fax = "" Then
                        .Parameters.AddWithValue("@BillingFax", DBNull.Value)
                    Else
                        .Parameters.AddWithValue("@BillingFax", roCustomerContacts.Fax)
                    End If
                    customerEmail = roCustomerContacts.Email
                End If
            Next

            .ExecuteNonQuery()

            ' fetching OrderID
            .CommandText = "[Order].[sp_GetOrderID]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@CustomerID", CType(Session("Customer"), Customer.CustomerRow).ID)
            .Parameters.AddWithValue("@OrderDate", dateCreate)
            ' Looks up the new order by customer and creation time. The resulting ID keys every
            ' item, the notification and the payment form below.
            OrderID = .ExecuteScalar()
            ' Bill.aspx and Bill2.aspx print this order, Bill2 with the buyer's company and INN.
            Session("OrderID") = OrderID
            ' This happens only when the panel is visible, which btnGoToConfirm3_Click decides
            ' from the payment module.
            If pnlInfoForBill2.Visible Then
                Session("bill2_CompanyName") = txtCompnayName.Text
                Session("bill2_INN") = txtINN.Text
            End If

            ' populating order and orderedcart
            For Each roBasket As Basket.BasketRow In CType(Session("Basket"), Basket.BasketDataTable)
                ' Each basket row is written to the shipping cart table. In the same pass it is
                ' added to the mail table with its line total converted to the current currency.
                ' Example: price 150, amount 3 at rate 30 gives 15.00.
                .CommandText = "[Order].[sp_InsertShippingCartItem]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@OrderID", OrderID)
                .Parameters.AddWithValue("@ProductID", roBasket.ProductID)
                .Parameters.AddWithValue("@Quantity", roBasket.Amount)
                .ExecuteNonQuery()

                strOrderTable &= "<tr><td >" & (roBasket.ProductName) & "</td>"
                strOrderTable &= "<td width=""240"" ><center>" & roBasket.Amount & "</center></td>"
                strOrderTable &= "<td width=""200"" >" & Format(Math.Round((roBasket.Price * roBasket.Amount) / Session("CurrentCurrencyRate"), 2), "##,##0.00") & " " & Session("CurrentCurrencyCode") & "</td></tr>"
            Next

            ' A second pass writes each item's name and unit price from the basket into the
            ' ordered cart table.
            For Each roBasket As Basket.BasketRow In CType(Session("Basket"), Basket.BasketDataTable)
                .CommandText = "[Order].[sp_InsertOrderedCartItem]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@OrderID", OrderID)
                .Parameters.AddWithValue("@Name", roBasket.ProductName)
                .Parameters.AddWithValue("@Price", roBasket.Price)
                .Parameters.AddWithValue("@Quantity", roBasket.Amount)
                .Parameters.AddWithValue("@ProductID", roBasket.ProductID)
                .ExecuteNonQuery()
            Next

            ' adding notification
            .CommandText = "[Order].[sp_InsertNotification]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@OrderID", OrderID)
            ' The notification carries the customer's last and first name and
            ' Session("TotalPrice"), whereas the order row's sum was TotalPriceInteger.
            .Parameters.AddWithValue("@CustomerName", CType(Session("Customer"), Customer.CustomerRow).LastName & " " & CType(Session("Customer"), Customer.CustomerRow).FirstName)
            .Parameters.AddWithValue("@OrderSum", Session("TotalPrice"))
            .ExecuteNonQuery()

            ' оплата
            Dim strSubmitPaymentForm As String
            ' Only a module name other than "-" enters the gateway choice; the empty name set on
            ' first load reaches Case Else. Each gateway case builds a self-contained HTML form
            ' string, stores it with a button caption in session, and sets blnGoToPayment. A
            ' failure inside a case sets isSuccess and errorMessage instead of stopping the
            ' method, and the order rows are already written by then.
            If (Not Me.ViewState("PaymentModule") = "-") Then

                Select Case CStr(Me.ViewState("PaymentModule"))
                    Case "PayPal"
                        Try
                            strSubmitPaymentForm = ""
                            strSubmitPaymentForm = strSubmitPaymentForm & "<form method='POST' name='pay' action='https://www.paypal.com/cgi-bin/webscr'>"

                            ' Gateway settings come from sp_GetModuleSettings for the given module
                            ' ID. The reader has to be closed before the shared command runs
                            ' again.
                            With commandForOrder
                                .Connection = connectionForOrder
                                .CommandText = "[Settings].[sp_GetModuleSettings]"
                                .CommandType = CommandType.StoredProcedure
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@ModuleID", 6)
                                readerForOrder = .ExecuteReader
                                Dim name As String
                                While readerForOrder.Read
                                    name = readerForOrder("SettingName")
                                    Select Case name
                                        Case "PayPal e-mail"
                                            strSubmitPaymentForm &= "<input type='hidden' name='business' value='" & readerForOrder("SettingValue") & "'>"
                                    End Select
                                End While
                                readerForOrder.Close()
                            End With

                            strSubmitPaymentForm &= "<input type='hidden' name='cmd' value='_xclick'>"
                            strSubmitPaymentForm &= "<input type='hidden' name='bn' value='PARTNER_BN_CODE'>"
                            strSubmitPaymentForm &= "<input type=hidden name=item_name value=""Order #" & OrderID & """> "
                            ' The amount is in the shop's current currency. For example,
                            ' TotalPriceInteger 3000 at rate 30 gives 100, which is sent with the
                            ' session's currency ISO code.
                            strSubmitPaymentForm &= "<input type=hidden name=amount value=" & Math.Round(Session("TotalPriceInteger") / Session("CurrentCurrencyRate"), 2) & ">"
                            strSubmitPaymentForm &= "<input type=hidden name=""return"" value=" & ConfigurationManager.AppSettings("PaymentSuccessURL") & ">"
                            strSubmitPaymentForm &= "<input type=hidden name='currency_code' value=" & Session("CurrentCurrency") & ">"
                            strSubmitPaymentForm &= "</form>"

                            Session("SubmitPaymentForm") = strSubmitPaymentForm
                            Session("SubmitPaymentFormButtonName") = "Buy from PayPal"
                            blnGoToPayment = True
                        Catch ex As Exception
                            isSuccess = False
                            errorMessage = ex.Message & " at PayPal"
                        End Try

                    Case "2checkout"
                        Try
                            strSubmitPaymentForm = ""
                            strSubmitPaymentForm = strSubmitPaymentForm & "<FORM name=pay action=https://www.2checkout.com/2co/buyer/purchase method=post>"

                            With commandForOrder
                                .Connection = connectionForOrder
                                .CommandText = "[Settings].[sp_GetModuleSettings]"
                                .CommandType = CommandType.StoredProcedure
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@ModuleID", 8)
                                readerForOrder = .ExecuteReader
                                Dim name As String
                                While readerForOrder.Read
                                    name = readerForOrder("SettingName")
                                    Select Case name
                                        Case "Доллары США"
                                            ' Here the amount is converted into the currency named
                                            ' by this setting, not the current one. The currency
                                            ' row whose ISO3 code equals the setting value
                                            ' supplies the divisor, so 3000 at a row value of 30
                                            ' gives 100. If no row matches, no total field is
                                            ' added.
                                            For Each roCurrency As CurrencyRow In CType(Session("Currency"), CurrencyDataTable)
                                                If roCurrency.CurrencyISO3 = CStr(readerForOrder("SettingValue")) Then
                                                    strSubmitPaymentForm &= "<INPUT type=hidden value="
                                                    strSubmitPaymentForm &= Math.Round(Session("TotalPriceInteger") / roCurrency.CurrencyValue, 2)
                                                    strSubmitPaymentForm &= " name=total>"
                                                    Exit For
                                                End If
                                            Next
                                        Case "2checkout ID"
                                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=" & readerForOrder("SettingValue") & " name=sid>"
                                    End Select
                                End While
                                readerForOrder.Close()
                            End With
                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=" & OrderID & " name=cart_order_id>"

                            ' Shipping fields come from the delivery contact, and cardholder and
                            ' contact fields from the billing contact. The values go through
                            ' EncodeHtml because they sit inside single-quoted attributes.
                            For Each roCustomerContacts As CustomerContact.CustomerContactRow In CType(Session("CustomerContacts"), CustomerContact.CustomerContactDataTable)
                                If roCustomerContacts.ID = CustomerContacts.SelectedValue Then
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Address) & "' name=ship_street_address>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.City) & "' name=ship_city>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Zone) & "' name=ship_state>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Zip) & "' name=ship_zip>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Country) & "' name=ship_country>"

                                End If

                                If roCustomerContacts.ID = CustomerContactsBayers.SelectedValue Then
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Name) & "' name=card_holder_name>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Address) & "' name=street_address>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.City) & "' name=city>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Zone) & "' name=state>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Zip) & "' name=zip>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Country) & "' name=country>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Email) & "' name=email>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Phone) & "' name=phone>"
                                End If
                            Next

                            strSubmitPaymentForm &= "<INPUT type=hidden value=""Web-Shop order"" name=c_prod> "
                            strSubmitPaymentForm &= "<INPUT type=hidden value=2 name=id_type> "

                            strSubmitPaymentForm &= "</form>"

                            Session("SubmitPaymentForm") = strSubmitPaymentForm
                            Session("SubmitPaymentFormButtonName") = "Buy from 2CO"
                            blnGoToPayment = True
                        Catch ex As Exception
                            isSuccess = False
                            errorMessage = ex.Message & " at 2checkout"
                        End Try

                    Case "Authorize.Net"
                        Try
                            strSubmitPaymentForm = ""
                            strSubmitPaymentForm = strSubmitPaymentForm & "<FORM name=pay action=https://secure.authorize.net/gateway/transact.dll method=post>"

                            ' The login and transaction key read from settings feed the
                            ' fingerprint computed below. If either setting is missing, it stays
                            ' an empty string.
                            Dim x_login, x_tran_key As String
                            x_login = ""
                            x_tran_key = ""

                            With commandForOrder
                                .Connection = connectionForOrder
                                .CommandText = "[Settings].[sp_GetModuleSettings]"
                                .CommandType = CommandType.StoredProcedure
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@ModuleID", 10)
                                readerForOrder = .ExecuteReader
                                Dim name As String
                                While readerForOrder.Read
                                    name = readerForOrder("SettingName")
                                    Select Case name
                                        Case "Authorize.Net ID"
                                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=" & readerForOrder("SettingValue") & " name=x_login>"
                                            x_login = readerForOrder("SettingValue")

                                        Case "Transaction Key"
                                            x_tran_key = readerForOrder("SettingValue")
                                        Case "Тестовый режим"
                                            ' The test-mode setting is converted to Boolean. A
                                            ' value that cannot be read as a Boolean throws, and
                                            ' this case's Catch records it.
                                            If CType(readerForOrder("SettingValue"), Boolean) = True Then
                                                strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=TRUE name=x_test_request>"
                                            Else
                                                strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=FALSE name=x_test_request>"
                                            End If

                                    End Select
                                End While
                                readerForOrder.Close()
                            End With
                            ' Like the PayPal form, this amount uses the current currency and the
                            ' session rate.
                            strSubmitPaymentForm &= "<input type=hidden value="
                            strSubmitPaymentForm &= Math.Round(Session("TotalPriceInteger") / Session("CurrentCurrencyRate"), 2)
                            strSubmitPaymentForm &= " name=x_amount>"
                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=" & OrderID & " name=x_fp_sequence>"
                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=" & Now.ToFileTimeUtc() & "  name=x_fp_timestamp>"


                            ' Builds the x_fp_hash fingerprint. It is an HMAC-MD5 keyed with the
                            ' ASCII bytes of the transaction key, computed over the login, order
                            ' ID, a file-time timestamp, TotalPrice and the currency, joined with
                            ' '^'. The result is written as lower-case hex, two digits per byte.
                            Dim Key As Byte() = System.Text.Encoding.ASCII.GetBytes(x_tran_key)
                            Dim myHMACMD5 As New HMACMD5(Key)
                            Dim TotalPrice As Decimal = Nothing
                            Dim MsgAsByte As Byte() = System.Text.Encoding.ASCII.GetBytes(x_login & "^" & OrderID & "^" & Now.ToFileTimeUtc() & "^" & TotalPrice & "^" & Session("CurrentCurrency"))
                            Dim HashValue As Byte() = myHMACMD5.ComputeHash(MsgAsByte)
                            Dim sb As New StringBuilder()
                            Dim i As Integer
                            For i = 0 To HashValue.Length - 1
                                sb.AppendFormat("{0:x2}", HashValue(i))
                            Next i

                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=" & sb.ToString() & " name=x_fp_hash>"
                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=" & Session("CurrentCurrency") & " name=x_currency_code>"

                            ' The contact's single Name fills both the first-name and the
                            ' last-name fields.
                            For Each roCustomerContacts As CustomerContact.CustomerContactRow In CType(Session("CustomerContacts"), CustomerContact.CustomerContactDataTable)
                                If roCustomerContacts.ID = CustomerContacts.SelectedValue Then
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Name) & "' name=x_ship_to_first_name>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Name) & "' name=x_ship_to_last_name>"

                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Address) & "' name=x_ship_to_address>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.City) & "' name=x_ship_to_city>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Zone) & "' name=x_ship_to_state>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Zip) & "' name=x_ship_to_zip>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Country) & "' name=x_ship_to_country>"

                                End If

                                If roCustomerContacts.ID = CustomerContactsBayers.SelectedValue Then
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Name) & "' name=x_first_name>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Name) & "' name=x_last_name>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Address) & "' name=x_address>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.City) & "' name=x_city>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Zone) & "' name=x_state>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Zip) & "' name=x_zip>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Country) & "' name=x_country>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Email) & "' name=x_email>"
                                End If
                            Next
                            strSubmitPaymentForm &= "<INPUT type=hidden value=" & Request.UserHostAddress & " name=x_customer_ip>"
                            strSubmitPaymentForm &= "<INPUT type=hidden value=" & OrderID & " name=x_invoice_num>"
                            strSubmitPaymentForm &= "<INPUT type=hidden value='Order #" & OrderID & "' name=x_description>"
                            strSubmitPaymentForm &= "<INPUT type=hidden value=PAYMENT_FORM name=x_show_form>"
                            strSubmitPaymentForm &= "<INPUT type=hidden value=FALSE name=x_relay_response>"

                            strSubmitPaymentForm &= "</form>"

                            Session("SubmitPaymentForm") = strSubmitPaymentForm
                            Session("SubmitPaymentFormButtonName") = "Buy from Authorize.Net"
                            blnGoToPayment = True
                        Catch ex As Exception
                            isSuccess = False
                            errorMessage = ex.Message & " at Authorize.Net"
                        End Try

                    Case "VeriSign"
                        Try
                            strSubmitPaymentForm = ""
                            strSubmitPaymentForm = strSubmitPaymentForm & "<FORM name=pay action=https://payments.verisign.com/payflowlink method=post>"

                            With commandForOrder
                                .Connection = connectionForOrder
                                .CommandText = "[Settings].[sp_GetModuleSettings]"
                                .CommandType = CommandType.StoredProcedure
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@ModuleID", 11)
                                readerForOrder = .ExecuteReader
                                Dim name As String
                                While readerForOrder.Read
                                    name = readerForOrder("SettingName")
                                    Select Case name
                                        Case "VeriSign Login"
                                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=" & readerForOrder("SettingValue") & " name=LOGIN>"

                                        Case "VeriSign partner"
                                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=" & readerForOrder("SettingValue") & " name=PARTNER>"

                                        Case "Режим работы"
                                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=" & readerForOrder("SettingValue") & " name=TYPE>"

                                        ' As with the other gateways that convert into a
                                        ' configured currency, the currency row named by the
                                        ' setting supplies the divisor. With no matching row, no
                                        ' AMOUNT field is added.
                                        Case "Валюта ""Доллары США"" в Вашем магазине"
                                            For Each roCurrency As CurrencyRow In CType(Session("Currency"), CurrencyDataTable)
                                                If roCurrency.CurrencyISO3 = CStr(readerForOrder("SettingValue")) Then
                                                    strSubmitPaymentForm &= "<input type=hidden value="
                                                    strSubmitPaymentForm &= Math.Round(Session("TotalPriceInteger") / roCurrency.CurrencyValue, 2)
                                                    strSubmitPaymentForm &= " name=AMOUNT>"
                                                    Exit For
                                                End If
                                            Next
                                    End Select
                                End While
                                readerForOrder.Close()
                            End With

                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value='Order #" & OrderID & "'  name=DESCRIPTION> "

                            ' Only the billing contact's details are sent in this form.
                            For Each roCustomerContacts As CustomerContact.CustomerContactRow In CType(Session("CustomerContacts"), CustomerContact.CustomerContactDataTable)
                                If roCustomerContacts.ID = CustomerContactsBayers.SelectedValue Then
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Name) & "' name=NAME>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Address) & "' name=ADDRESS>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.City) & "' name=CITY>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Zone) & "' name=STATE>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Zip) & "' name=ZIP>"
                                    ' The country goes out as the ISO3 code returned by
                                    ' SQLData.GetCountryISO3, not as the stored country name.
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(CStr(SQLData.GetCountryISO3(roCustomerContacts.Country))) & "' name=COUNTRY>"
                                    strSubmitPaymentForm &= "<INPUT type=hidden value='" & EncodeHtml(roCustomerContacts.Email) & "' name=EMAIL>"
                                End If
                            Next
                            strSubmitPaymentForm &= "</form>"

                            Session("SubmitPaymentForm") = strSubmitPaymentForm
                            Session("SubmitPaymentFormButtonName") = "Buy from VeriSign"
                            blnGoToPayment = True
                        Catch ex As Exception
                            isSuccess = False
                            errorMessage = ex.Message & " at VeriSign"
                        End Try


                    Case "E-Gold"
                        Try
                            strSubmitPaymentForm = ""
                            strSubmitPaymentForm = strSubmitPaymentForm & "<FORM name=pay action=https://www.e-gold.com/sci_asp/payments.asp method=post>"

                            With commandForOrder
                                .Connection = connectionForOrder
                                .CommandText = "[Settings].[sp_GetModuleSettings]"
                                .CommandType = CommandType.StoredProcedure
                                .Parameters.Clear()
                                .Parameters.AddWithValue("@ModuleID", 12)
                                readerForOrder = .ExecuteReader
                                Dim name As String
                                While readerForOrder.Read
                                    name = readerForOrder("SettingName")
                                    Select Case name
                                        Case "Валюта ""Доллары США"" в Вашем магазине"
                                            For Each roCurrency As CurrencyRow In CType(Session("Currency"), CurrencyDataTable)
                                                If roCurrency.CurrencyISO3 = CStr(readerForOrder("SettingValue")) Then
                                                    strSubmitPaymentForm &= "<INPUT type=hidden value="
                                                    strSubmitPaymentForm &= Math.Round(Session("TotalPriceInteger") / roCurrency.CurrencyValue, 2)
                                                    strSubmitPaymentForm &= " name=PAYMENT_AMOUNT>"
                                                    Exit For
                                                End If
                                            Next
                                        Case "E-Gold account ID"
                                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=" & readerForOrder("SettingValue") & " name=PAYEE_ACCOUNT>"
                                    End Select
                                End While
                                readerForOrder.Close()
                            End With
                            ' The payee name, the order ID and the configured success and failure
                            ' URLs complete the form; the fields after them are fixed values.
                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=" & Session("ShopName") & " name=PAYEE_NAME>"
                            strSubmitPaymentForm = strSubmitPaymentForm & "<INPUT type=hidden value=" & OrderID & " name=PAYMENT_ID>"
                            strSubmitPaymentForm = strSubmitPaymentForm & "<input type=hidden value=" & ConfigurationManager.AppSettings("PaymentSuccessURL") & " name=PAYMENT_URL> "
                            strSubmitPaymentForm = strSubmitPaymentForm & "<input type=hidden value=" & ConfigurationManager.AppSettings("PaymentFailedURL") & " name=NOPAYMENT_URL> "
                            strSubmitPaymentForm &= "<INPUT type=hidden value=1 name=PAYMENT_UNITS>"
                            strSubmitPaymentForm &= "<INPUT type=hidden value=0 name=PAYMENT_METAL_ID>"
                            strSubmitPaymentForm &= "<INPUT type=hidden value=LINK name=NOPAYMENT_URL_METHOD>"
                            strSubmitPaymentForm &= "<INPUT type=hidden value=LINK name=PAYMENT_URL_METHOD>"
                            strSubmitPaymentForm &= "<INPUT type=hidden value=CUSTOMERID name=BAGGAGE_FIELDS>"

                            strSubmitPaymentForm &= "</form>"

                            Session("SubmitPaymentForm") = strSubmitPaymentForm
                            Session("SubmitPaymentFormButtonName") = "Buy from E-Gold"
                            blnGoToPayment = True
                        Catch ex As Exception
                            isSuccess = False
                            errorMessage = ex.Message & " at E-Gold"

                        End Try

                    ' No form is built here and blnGoToPayment stays False, so the method ends
                    ' without a redirect.
                    Case Else
                        btnPaymentFunctionality.Visible = False
                End Select
            End If

            ' View 5 is set even when a redirect follows; it is what renders when no gateway form
            ' was built.
            MultiView1.ActiveViewIndex = 5

        End With
        ' Closed before the mails are sent. The data adapter further down reopens this closed
        ' connection for its query and closes it again after filling.
        connectionForOrder.Close()

        strOrderTable &= "<tr><td><b>" & Resources.Resource.Client_OrderConfirmation_Total & ":</b></td>"
        strOrderTable &= "<td width=""240"">&nbsp;</td>"
        ' The total row shows Session("TotalPrice") as stored, without the rounding and currency
        ' conversion applied to the item rows.
        strOrderTable &= "<td width=""200""><b>" & Session("TotalPrice") & "</b></td></tr>"
        strOrderTable &= "</table>"

        ' The mail parameters take the rendered HTML text of the chosen contact and payment items,
        ' the shipping method name found at the start, and the billing contact's e-mail.
        Dim mailParam As New clsMailParam_OnNewOrder
        With mailParam
            .CustomerContacts = CustomerContacts.SelectedItem.Text
            .ShippingMethod = ShippingMetodName
            .PaymentType = PaymentType.SelectedItem.Text
            .CurrentCurrencyCode = Session("CurrentCurrencyCode")
            .TotalPrice = Session("TotalPrice")
            .Comments = txtComments.Text
            .Email = customerEmail
            .OrderTable = strOrderTable
            .OrderID = OrderID
        End With

        Dim textMessage As String = SendMail.BuildMail(mailParam)

        ' In debug mode no mail is sent, and InputBox is called with the recipient and the text
        ' instead. Otherwise a successful order mails both the customer and
        ' Session("MailForOrders"). A gateway failure mails only the shop address, with an error
        ' subject and the error appended.
        If Session("isDebug") = True Then
            InputBox("", "", Resources.Resource.Client_OrderConfirmation_Whom & customerEmail & vbCr & Resources.Resource.Client_OrderConfirmation_Text & textMessage)
        Else
            If isSuccess Then
                SendMail.SendMail(customerEmail, Resources.Resource.Client_OrderConfirmation_ReceivedOrder & " " & OrderID, textMessage, True, Session("supportSMTPServer"), Session("supportLogin"), Session("supportPassword"), Session("supportEmail"))
                SendMail.SendMail(CStr(Session("MailForOrders")), Resources.Resource.Client_OrderConfirmation_ReceivedOrder & " " & OrderID, textMessage, True, Session("supportSMTPServer"), Session("supportLogin"), Session("supportPassword"), Session("supportEmail"))
            Else
                textMessage &= " ERROR: '" & errorMessage & "'"
                SendMail.SendMail(CStr(Session("MailForOrders")), Resources.Resource.Client_OrderConfirmation_OrderError & " " & OrderID, textMessage, True, Session("supportSMTPServer"), Session("supportLogin"), Session("supportPassword"), Session("supportEmail"))
            End If
        End If

        ' Builds a short one-line text with the order ID, the total with its currency code and the
        ' creation time, for the SMS addresses.
        Dim str As String = String.Format(Resources.Resource.Client_OrderConfirmation_ReceivedOrder & " {0} " & Resources.Resource.Client_OrderConfirmation_Sum & " {1} " & Resources.Resource.Client_OrderConfirmation_Date & " {2}", _
                            CStr(OrderID), Session("TotalPrice") & " " & Session("CurrentCurrencyCode"), dateCreate)

        ' Reads every SMS module address flagged for new orders. Each one receives the short text
        ' through the same mail sender, or an InputBox in debug mode.
        Dim mySqlDataAdapter As New SqlClient.SqlDataAdapter("SELECT [Name] as SMSName, [Adress] as SMSEmail FROM Settings.SMSModule WHERE OnSendOrder = 'True'", connectionForOrder)
        Dim myDataSet As New DataSet
        mySqlDataAdapter.Fill(myDataSet)

        For Each roSms As DataRow In myDataSet.Tables(0).Rows
            If Session("isDebug") = True Then
                InputBox("", "", Resources.Resource.Client_OrderConfirmation_Whom & roSms("SMSEmail") & vbCr & Resources.Resource.Client_OrderConfirmation_Text & str)
            Else
                SendMail.SendMail(CType(roSms("SMSEmail"), String), Resources.Resource.Client_OrderConfirmation_NewOrder, str, True, Session("supportSMTPServer"), Session("supportLogin"), Session("supportPassword"), Session("supportEmail"))
            End If
        Next

        ' Removing customer's basket

        For Each roBasket As Basket.BasketRow In CType(Session("Basket"), Basket.BasketDataTable)
            ' Removes the customer's stored temporary basket rows one product at a time. The
            ' session basket is cleared only after this loop, because the loop reads its product
            ' IDs.
            If Not Session("Customer") Is Nothing Then
                SQLData.DeleteTempOrder(CType(Session("Customer"), Customer.CustomerRow).ID, roBasket.ProductID)
            End If
        Next

        ' clearing shopping cart dataset
        CType(Session("Basket"), Basket.BasketDataTable).Rows.Clear()
        '   updating basket
        Master.UpdateBasket()
        ' This page's UpdateBasket rebinds the basket list, now empty, and recomputes the labels.
        Me.UpdateBasket()

        ' Only a successfully built gateway form leads to this redirect. Because it ends the
        ' response, it comes after the mails, the SMS texts and the basket cleanup.
        If blnGoToPayment Then
            Response.Redirect("GoToPayment.aspx")
        End If

    End Sub

    ''' <summary>
    ''' A return-to-summary button shown by the llbChange* handlers. It rebuilds the summary from
    ''' the current selections, so changes made on the step just visited appear there.
    ''' </summary>
    Protected Sub btnGoToConfirm1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        btnNextToConfirmation_Click(sender, e)
        MultiView1.ActiveViewIndex = 4
    End Sub

    Protected Sub btnGoToConfirm2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnNextToConfirmation_Click(sender, e)
        MultiView1.ActiveViewIndex = 4
    End Sub

    ''' <summary>
    ''' Unlike the other return buttons, this one also resolves the payment module.
    ''' sp_GetPaymentModuleNameByPaymentTypeName maps the selected payment type's Name to a module
    ''' name kept in ViewState, and btnConfirm_Click uses that name to pick the gateway form. A
    ''' summary reached by another path keeps whatever module was last stored, which is empty at
    ''' first.
    ''' </summary>
    Protected Sub btnGoToConfirm3_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim connectionForPaymentMethods As SqlClient.SqlConnection
        Dim commandForPaymentMethods As SqlClient.SqlCommand
        connectionForPaymentMethods = New SqlClient.SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        connectionForPaymentMethods.Open()

        commandForPaymentMethods = New SqlClient.SqlCommand()
        With commandForPaymentMethods
            .Connection = connectionForPaymentMethods
            .CommandText = "[Order].[sp_GetPaymentModuleNameByPaymentTypeName]"
            .CommandType = CommandType.StoredProcedure
            .Parameters.Clear()
            .Parameters.AddWithValue("@PaymentTypeName", PaymentType.SelectedValue)
            ' ExecuteScalar returns Nothing for an unknown name, and btnConfirm_Click then treats
            ' the module as an empty name.
            Me.ViewState("PaymentModule") = .ExecuteScalar()
        End With
        connectionForPaymentMethods.Close()

        ' The extra bill panel for company name and INN appears only when the module name equals
        ' the localized account resource text. btnConfirm_Click saves those two fields to session
        ' only while the panel is visible.
        If Me.ViewState("PaymentModule") = Resources.Resource.Client_OrderConfirmation_Account Then
            pnlInfoForBill2.Visible = True
        Else
            pnlInfoForBill2.Visible = False
        End If


        btnNextToConfirmation_Click(sender, e)
        MultiView1.ActiveViewIndex = 4
    End Sub

    Protected Sub btnGoToConfirm4_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnNextToConfirmation_Click(sender, e)
        MultiView1.ActiveViewIndex = 4
    End Sub

    ''' <summary>
    ''' Refreshes the summary labels first, then opens view 6.
    ''' </summary>
    Protected Sub llbChangeBillingAddess_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnNextToConfirmation_Click(sender, e)
        MultiView1.ActiveViewIndex = 6
    End Sub

    ''' <summary>
    ''' Puts the wizard into summary-edit mode. The return-to-summary buttons appear and the normal
    ''' Next and Back buttons are hidden, so after changing the contact the user goes straight back
    ''' to the summary. btnBackToPaymentType_Click switches the wizard back to normal mode.
    ''' </summary>
    Protected Sub llbChangeShippingInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnGoToConfirm1.Visible = True
        btnGoToConfirm2.Visible = True
        btnGoToConfirm3.Visible = True
        btnNextToConfirmation.Visible = False
        btnNextToPaymentType.Visible = False
        btnNextToShippingMethod.Visible = False
        btnBackToContact.Visible = False
        btnBackToShippingMethod.Visible = False
        MultiView1.ActiveViewIndex = 1
    End Sub

    ''' <summary>
    ''' Enters the same summary-edit mode, opening the shipping-method step.
    ''' </summary>
    Protected Sub llbChangeShippingMethod_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnGoToConfirm1.Visible = True
        btnGoToConfirm2.Visible = True
        btnGoToConfirm3.Visible = True
        btnNextToConfirmation.Visible = False
        btnNextToPaymentType.Visible = False
        btnNextToShippingMethod.Visible = False
        btnBackToContact.Visible = False
        btnBackToShippingMethod.Visible = False
        MultiView1.ActiveViewIndex = 2
    End Sub

    ''' <summary>
    ''' Enters the same summary-edit mode, opening the payment-type step.
    ''' </summary>
    Protected Sub llbChangePaymentType_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnGoToConfirm1.Visible = True
        btnGoToConfirm2.Visible = True
        btnGoToConfirm3.Visible = True
        btnNextToConfirmation.Visible = False
        btnNextToPaymentType.Visible = False
        btnNextToShippingMethod.Visible = False
        btnBackToContact.Visible = False
        btnBackToShippingMethod.Visible = False
        MultiView1.ActiveViewIndex = 3
    End Sub

    ''' <summary>
    ''' Runs when the active view changes. Only entering view 0, the no-customer view, does
    ''' anything: it adds the RegirectOnOrderconfirm_step2 flag to session.
    ''' </summary>
    Protected Sub MultiView1_ActiveViewChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiView1.ActiveViewChanged
        Select Case MultiView1.ActiveViewIndex
            Case 0
                Session.Add("RegirectOnOrderconfirm_step2", True)
        End Select
    End Sub

End Class
