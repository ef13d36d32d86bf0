Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class MyAccount
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Culture setup is delegated to the shared routine so every request sets its culture before
    ''' any control reads resource strings or formats numbers.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Hides the shared error label on every call; only when Clean is True does it also empty the
    ''' text, so a False call leaves earlier messages in place for a later reveal.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            lblMessage.Visible = False
            lblMessage.Text = ""
        Else
            lblMessage.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' This parameterless overload reports whether an error message is currently showing.
    ''' </summary>
    Private Function msgErr() As Boolean
        Return lblMessage.Visible
    End Function

    ''' <summary>
    ''' Messages are appended rather than replaced, so several failures in one request stack up,
    ''' each wrapped in line breaks. Page_Load clears the label first, so messages from one request
    ''' do not carry into the next.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        lblMessage.Visible = True
        lblMessage.Text &= "<br/>" & messageText & "<br/>"
    End Sub

    ''' <summary>
    ''' Reloads the name and contact fields from the session customer row, which discards any
    ''' unsaved edits the user typed into them.
    ''' </summary>
    Protected Sub llbCommonInformation_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MultiView1.ActiveViewIndex = 0
        With DirectCast(Session("Customer"), Customer.CustomerRow)
            txtFirstName.Text = .FirstName
            txtLastName.Text = .LastName
            txtContacts.Text = .WWW
        End With
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Every handler below casts Session("Customer") without a null check. This redirect guards
        ' them: Response.Redirect(url) ends the response, so the rest of the page does not run for
        ' an anonymous visitor.
        If Session("Customer") Is Nothing Then
            Response.Redirect("default.aspx")
        End If

        ' Clears leftover error text at the start of each request, before any handler can append
        ' to it.
        msgErr(True)
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Client_MyAccount_MyAccount
        Master.SetCategoryName(Resources.Resource.Client_MyAccount_MyAccount)

        ' The query string can open the address book directly. The extra k=lnkcart flag also
        ' reveals the link back to the shopping cart.
        If Request("View") = "addressbook" Then
            MultiView1.ActiveViewIndex = 1
            If Page.Request("k") = "lnkcart" Then aGoShoppingCart.Visible = True
        End If

        ' The order history view is rebuilt on every request, postbacks included, when asked for
        ' by query string. In that case the profile and address-book fields are not filled.
        If Request("View") = "orderhistory" Then
            llbOrderHistory_Click(Me, Nothing)
        Else
            With DirectCast(Session("Customer"), Customer.CustomerRow)
                If Not IsPostBack Then
                    ' The country list is bound once on the first request, before anything tries
                    ' to select an item by text. Later requests keep the items through view state.
                    cboCountry.DataBind()

                    ' The contact form starts in Add mode. btnAddNewContact_Click and
                    ' btnEditContact_Click switch the mode, and btnAddChangeContact_Click reads it
                    ' to pick the stored procedure.
                    ViewState.Add("AddOrEdit", "Add")

                    lblLogin.Text = .Login
                    lblRegistrationDate.Text = CStr(.RegistrationDate)
                    txtFirstName.Text = .FirstName
                    txtLastName.Text = .LastName
                    txtContacts.Text = .WWW
                    txtEmail.Text = .Email
                    chkSubscribed4News.Checked = .Subscribed4News
                    DisplayAddressBook()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Posted list values come from the client, so delete, edit and set-default handlers check them
    ''' here first. The ID must match a row in the session's contact table, and rows already marked
    ''' Deleted are skipped so a removed contact no longer counts.
    ''' </summary>
    Private Function IsOwnContact(ByVal contactID As String) As Boolean
        For Each cc As CustomerContact.CustomerContactRow In DirectCast(Session("CustomerContacts"), System.Collections.IEnumerable)
            If cc.RowState <> DataRowState.Deleted AndAlso cc.ID = contactID Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Recomputes the order history so the total is re-expressed in the newly chosen currency.
    ''' </summary>
    Private Sub OnCurrencyChanged(ByVal sender As Object, ByVal e As EventArgs)
        llbOrderHistory_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilds the address-book list from the session contact table rather than the database. Each
    ''' item's text is HTML markup, and every user-supplied field is HTML-encoded before it is
    ''' inserted.
    ''' </summary>
    Private Sub DisplayAddressBook()
        CustomerContacts.Items.Clear()
        Dim lstItm As ListItem
        For Each cc As CustomerContact.CustomerContactRow In DirectCast(Session("CustomerContacts"), System.Collections.IEnumerable)
            lstItm = New ListItem()
            lstItm.Text = Resources.Resource.Client_MyAccount_ContactPerson & HttpUtility.HtmlEncode(cc.Name)
            ' The contact whose ID equals the customer's BaseContact gets the default marker
            ' appended to its label.
            If cc.ID = DirectCast(Session("Customer"), Customer.CustomerRow).BaseContact Then
                lstItm.Text &= Resources.Resource.Client_MyAccount_Default2
                lstItm.Selected = True
            End If
            lstItm.Text &= "<br />"
            lstItm.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_Country & "</b>&nbsp;" & HttpUtility.HtmlEncode(cc.Country) & "<br />"
            lstItm.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_City & "</b>&nbsp;" & HttpUtility.HtmlEncode(cc.City) & "<br />"
            ' Region, postcode, fax and ICQ lines are emitted only when their value has non-blank
            ' content. Country, city, address, phone and e-mail always get a line.
            If cc.Zone.Trim <> "" Then lstItm.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_Region & "</b>&nbsp;" & HttpUtility.HtmlEncode(cc.Zone) & "<br />"
            If cc.Zip.Trim <> "" Then lstItm.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_Postcode & "</b>&nbsp;" & HttpUtility.HtmlEncode(cc.Zip) & "<br />"
            lstItm.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_Address & "</b>&nbsp;" & HttpUtility.HtmlEncode(cc.Address) & "<br />"
            lstItm.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_Phone & "</b>&nbsp;" & HttpUtility.HtmlEncode(cc.Phone) & "<br />"
            If cc.Fax.Trim <> "" Then lstItm.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Client_MyAccount_Fax & "</b>&nbsp;" & HttpUtility.HtmlEncode(cc.Fax) & "<br />"
            lstItm.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>E-mail:</b>&nbsp;" & HttpUtility.HtmlEncode(cc.Email) & "<br />"
            If cc.ICQ.Trim <> "" Then lstItm.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & "ICQ:" & "</b>&nbsp;" & HttpUtility.HtmlEncode(cc.ICQ)

            ' The contact ID becomes the item value, which the delete, edit and set-default
            ' handlers read back through SelectedValue.
            lstItm.Value = cc.ID
            CustomerContacts.Items.Add(lstItm)
        Next
        ' The first item is always preselected, so the delete, edit and default buttons never act
        ' on an empty selection. With no contacts those buttons are disabled instead.
        If CustomerContacts.Items.Count > 0 Then
            CustomerContacts.SelectedIndex = 0
            btnDeleteContact.Enabled = True
            btnEditContact.Enabled = True
            btnSetContactAsDefault.Enabled = True
        Else
            btnDeleteContact.Enabled = False
            btnEditContact.Enabled = False
            btnSetContactAsDefault.Enabled = False
        End If
    End Sub

    Protected Sub btnChangeCommonInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangeCommonInfo.Click
        Try
            ' The database is updated first, and the session row is changed only after
            ' ExecuteNonQuery returns. If the call throws, the catch block reports the error and
            ' the session keeps the old values.
            Dim oConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            oConnection.Open()

            Dim oCommand As New SqlCommand()
            With oCommand
                .Connection = oConnection
                .CommandText = "[Customers].[sp_UpdateCustomerInfo]"
                .CommandType = CommandType.StoredProcedure

                .Parameters.AddWithValue("@CustomerID", DirectCast(Session("Customer"), Customer.CustomerRow).ID)
                .Parameters.AddWithValue("@FirstName", txtFirstName.Text)
                .Parameters.AddWithValue("@LastName", txtLastName.Text)
                .Parameters.AddWithValue("@WWW", txtContacts.Text)
                .Parameters.AddWithValue("@Subscribed4News", chkSubscribed4News.Checked)
                .Parameters.AddWithValue("@Email", txtEmail.Text)
                .ExecuteNonQuery()
            End With
            oConnection.Close()
            lblMessage.Text = Resources.Resource.Client_MyAccount_DataSuccessSaved
            lblMessage.ForeColor = Drawing.Color.Blue
            lblMessage.Visible = True

            ' Mirrors the saved values into the cached session row, so later pages and this page's
            ' reload show them without re-reading the database.
            With DirectCast(Session("Customer"), Customer.CustomerRow)
                .FirstName = txtFirstName.Text
                .LastName = txtLastName.Text
                .WWW = txtContacts.Text
                .Subscribed4News = chkSubscribed4News.Checked
                .Email = txtEmail.Text
            End With
            ' Runs only after the session row holds the new name, so the master page can show the
            ' updated values.
            Master.UpdateLoginPanelUserName()

        Catch ex As Exception
            msgErr(ex.Message & " at btnChangeCommonInfo_Click")
        End Try
    End Sub

    Protected Sub btnChangePassword_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The typed old password is hashed and compared with the hash cached in the session row,
        ' so no database read is needed to verify it.
        If Secure.GetPasswordHash(txtOldPassword.Text) = DirectCast(Session("Customer"), Customer.CustomerRow).Password Then
            If txtNewPassword.Text = txtNewPasswordConfirm.Text Then
                ' The database change runs first. Then the session hash is replaced so that a
                ' second change in the same session checks against the new password.
                Secure.ChangePassword(DirectCast(Session("Customer"), Customer.CustomerRow).ID, txtNewPassword.Text)
                DirectCast(Session("Customer"), Customer.CustomerRow).Password = Secure.GetPasswordHash(txtNewPassword.Text)
                lblMessageChangePassword.Text = Resources.Resource.Client_MyAccount_PasswordSaved
                lblMessageChangePassword.ForeColor = Drawing.Color.Blue
            Else
                lblMessageChangePassword.Text = Resources.Resource.Client_MyAccount_PasswordDiffrent
                lblMessageChangePassword.ForeColor = Drawing.Color.Red
            End If
        Else
            lblMessageChangePassword.Text = Resources.Resource.Client_MyAccount_WrongOldPassword
            lblMessageChangePassword.ForeColor = Drawing.Color.Red
        End If
        lblMessageChangePassword.Visible = True
    End Sub

    Protected Sub llbChangePassword_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MultiView1.ActiveViewIndex = 3
    End Sub
    Protected Sub llbAddressBook_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MultiView1.ActiveViewIndex = 1
    End Sub

    ''' <summary>
    ''' After the ownership check, the new default is written to the database and the session row.
    ''' The list is then rebuilt so the default marker moves to the chosen contact.
    ''' </summary>
    Protected Sub btnSetContactAsDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsOwnContact(CustomerContacts.SelectedValue) Then Exit Sub
        SQLData.ChangeBaseContact(DirectCast(Session("Customer"), Customer.CustomerRow).ID, CustomerContacts.SelectedValue)
        DirectCast(Session("Customer"), Customer.CustomerRow).BaseContact = CustomerContacts.SelectedValue
        DisplayAddressBook()
    End Sub

    ''' <summary>
    ''' Deletes the selected contact from the database first, then removes it from the session table
    ''' and the list.
    ''' </summary>
    Protected Sub btnDeleteContact_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not IsOwnContact(CustomerContacts.SelectedValue) Then Exit Sub
        SQLData.DeleteContact(CustomerContacts.SelectedValue)
        Dim RebaseContacts As Boolean = False
        For Each cc As CustomerContact.CustomerContactRow In DirectCast(Session("CustomerContacts"), System.Collections.IEnumerable)
            ' Notes whether the contact being removed is the current default, before the row is
            ' deleted and its ID becomes inaccessible.
            If cc.ID = DirectCast(Session("Customer"), Customer.CustomerRow).BaseContact AndAlso cc.ID = CustomerContacts.SelectedValue Then
                RebaseContacts = True
            End If
            If cc.ID = CustomerContacts.SelectedValue Then
                cc.Delete()
                CustomerContacts.Items.Remove(CustomerContacts.SelectedItem)
                Exit For
            End If
        Next
        ' When the default was removed, the first remaining list item becomes the new default.
        ' With no contacts left, the default is set to an empty string. Example: contacts A
        ' (default) and B, delete A, and B becomes the default in both session and database.
        If RebaseContacts Then
            If CustomerContacts.Items.Count >= 1 Then
                DirectCast(Session("Customer"), Customer.CustomerRow).BaseContact = CustomerContacts.Items(0).Value
                SQLData.ChangeBaseContact(DirectCast(Session("Customer"), Customer.CustomerRow).ID, CustomerContacts.Items(0).Value)
            Else
                DirectCast(Session("Customer"), Customer.CustomerRow).BaseContact = ""
                SQLData.ChangeBaseContact(DirectCast(Session("Customer"), Customer.CustomerRow).ID, "")
            End If
        End If
        DisplayAddressBook()
    End Sub

    Protected Sub btnAddChangeContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddChangeContact.Click
        ' In Edit mode the selected contact must belong to this customer. Add mode needs no check
        ' because the new row is tied to the session customer's ID.
        If CStr(ViewState("AddOrEdit")) = "Edit" AndAlso Not IsOwnContact(CustomerContacts.SelectedValue) Then Exit Sub
        Dim oConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        oConnection.Open()

        Dim oCommand As New SqlCommand()
        With oCommand
            .Connection = oConnection
            ' Only the ID parameter differs between modes: Add passes the customer ID, Edit passes
            ' the contact ID. The field parameters below are shared by both procedures.
            Select Case CStr(ViewState("AddOrEdit"))
                Case "Add"
                    .CommandText = "[Customers].[sp_InsertCustomerContact]"
                    .Parameters.AddWithValue("@CustomerGuid", DirectCast(Session("Customer"), Customer.CustomerRow).ID)
                Case "Edit"
                    .CommandText = "[Customers].[sp_UpdateCustomerContact]"
                    .Parameters.AddWithValue("@ContactID", CustomerContacts.SelectedValue)
            End Select
            .CommandType = CommandType.StoredProcedure

            .Parameters.AddWithValue("@Name", txtContactName.Text)
            ' The country is stored as the visible item text, not the item value. This is why
            ' btnEditContact_Click later matches the list by text.
            .Parameters.AddWithValue("@Country", cboCountry.SelectedItem.Text)
            .Parameters.AddWithValue("@City", txtContactCity.Text)
            .Parameters.AddWithValue("@Zone", txtContactZone.Text)
            .Parameters.AddWithValue("@Address", txtContactAddress.Text)
            .Parameters.AddWithValue("@Zip", txtContactZip.Text)
            .Parameters.AddWithValue("@Telephone", txtContactPhone.Text)
            .Parameters.AddWithValue("@Fax", txtContactFax.Text)
            .Parameters.AddWithValue("@Email", txtContactEmail.Text)
            .Parameters.AddWithValue("@ICQ", txtContactICQ.Text)
            .ExecuteNonQuery()
        End With
        oConnection.Close()
        ' The session contact table is reloaded from the database so it picks up generated IDs and
        ' the edited values.
        Session("CustomerContacts") = SQLData.GetCustomerContacts(DirectCast(Session("Customer"), Customer.CustomerRow).ID)
        ' When exactly one contact exists after saving, that contact is made the default
        ' automatically. Example: a customer with no contacts adds one, and it becomes the base
        ' contact with no extra step.
        If DirectCast(Session("CustomerContacts"), CustomerContact.CustomerContactDataTable).Rows.Count = 1 Then
            Dim cc As CustomerContact.CustomerContactRow = DirectCast(DirectCast(Session("CustomerContacts"), CustomerContact.CustomerContactDataTable).Rows(0), CustomerContact.CustomerContactRow)
            SQLData.ChangeBaseContact(DirectCast(Session("Customer"), Customer.CustomerRow).ID, cc.ID)
            DirectCast(Session("Customer"), Customer.CustomerRow).BaseContact = cc.ID
        End If
        DisplayAddressBook()
        MultiView1.ActiveViewIndex = 1
    End Sub

    ''' <summary>
    ''' Resets the form to Add mode and blanks every field. Country is preselected by matching a
    ''' fixed item text; if no item matches, the previous selection stays.
    ''' </summary>
    Protected Sub btnAddNewContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNewContact.Click
        ViewState("AddOrEdit") = "Add"
        btnAddChangeContact.Text = Resources.Resource.Client_MyAccount_Add
        txtContactName.Text = ""
        For i As Integer = 0 To cboCountry.Items.Count - 1
            If cboCountry.Items(i).Text = "Russian Federation" Then
                cboCountry.SelectedIndex = i
                Exit For
            End If
        Next
        txtContactCity.Text = ""
        txtContactZone.Text = ""
        txtContactAddress.Text = ""
        txtContactZip.Text = ""
        txtContactPhone.Text = ""
        txtContactFax.Text = ""
        txtContactEmail.Text = ""
        txtContactICQ.Text = ""
        MultiView1.ActiveViewIndex = 4
        ' Running the required-field validators right away makes their messages show on the empty
        ' form before the first submit.
        RequiredFieldValidator14.Validate()
        RequiredFieldValidator8.Validate()
        RequiredFieldValidator11.Validate()
        RequiredFieldValidatorPhone.Validate()
        RequiredFieldValidator13.Validate()
    End Sub

    ''' <summary>
    ''' Copies the selected contact from the session table into the form. If the stored country text
    ''' matches no list item, the country selection is left as it was.
    ''' </summary>
    Protected Sub btnEditContact_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each cc As CustomerContact.CustomerContactRow In DirectCast(Session("CustomerContacts"), System.Collections.IEnumerable)
            If cc.ID = CustomerContacts.SelectedValue Then
                With cc
                    txtContactName.Text = .Name
                    For i As Integer = 0 To cboCountry.Items.Count - 1
                        If cboCountry.Items(i).Text = .Country Then
                            cboCountry.SelectedIndex = i
                            Exit For
                        End If
                    Next
                    txtContactCity.Text = .City
                    txtContactZone.Text = .Zone
                    txtContactAddress.Text = .Address
                    txtContactZip.Text = .Zip
                    txtContactPhone.Text = .Phone
                    txtContactFax.Text = .Fax
                    txtContactEmail.Text = .Email
                    txtContactICQ.Text = .ICQ
                End With
                Exit For
            End If
        Next
        ' Edit mode is set even if no row matched. btnAddChangeContact_Click then re-checks
        ' ownership of the selected value before updating.
        ViewState("AddOrEdit") = "Edit"
        btnAddChangeContact.Text = Resources.Resource.Client_MyAccount_Change
        MultiView1.ActiveViewIndex = 4
    End Sub

    Protected Sub llbOrderHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            MultiView1.ActiveViewIndex = 2
            Dim AllowOrderHistoryStatusList As New Generic.List(Of Integer)
            Dim cmdReader As SqlClient.SqlDataReader
            AllowOrderHistoryStatusList.Clear()
            Dim oConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            oConnection.Open()
            Dim oCommand As New SqlCommand()
            With oCommand
                .Connection = oConnection
                ' Every status ID in the status table is collected and passed as the filter for
                ' the customer's history.
                .CommandText = "SELECT * FROM [Order].OrderStatus"
                cmdReader = .ExecuteReader()
                While cmdReader.Read()
                    AllowOrderHistoryStatusList.Add(CType(cmdReader.Item("OrderStatusID"), Integer))
                End While
                cmdReader.Close()
            End With
            oConnection.Close()
            ' An empty status table hides both the list and the total panel and leaves the method
            ' early.
            If AllowOrderHistoryStatusList.Count = 0 Then
                DataListOrderHistory.Visible = False
                pnlTotalOrderSum.Visible = False
                Exit Sub
            Else

                DataListOrderHistory.DataSource = SQLData.GetCustomerOrderHistory(DirectCast(Session("Customer"), Customer.CustomerRow).ID, AllowOrderHistoryStatusList)
                DataListOrderHistory.DataBind()
                Dim CurrencyValue As Decimal

                Dim TotalOrderSum As Decimal = 0
                ' Order sums are added in the stored base amounts, before any currency conversion.
                For Each oh As OrderHistory.OrderHistoryRow In DirectCast(DataListOrderHistory.DataSource, System.Collections.IEnumerable)
                    TotalOrderSum += oh.Sum
                Next

                ' The session currency table is scanned for the current currency's ISO3 code. If
                ' several rows match, the last one's rate wins.
                For Each curr As Currency.CurrencyRow In DirectCast(Session("Currency"), System.Collections.IEnumerable)
                    If curr.CurrencyISO3 = Session("CurrentCurrency") Then
                        CurrencyValue = curr.CurrencyValue
                    End If
                Next

                ' The base total is divided by the rate and rounded to two places. Example: 1500
                ' at a rate of 30 gives 50, shown as "50.00" followed by the session currency
                ' code. The pattern adds group separators, e.g. 12345.6 becomes "12,345.60" under
                ' a culture using comma grouping.
                lblTotalOrdersPrice.Text = Format(Math.Round(TotalOrderSum / CurrencyValue, 2), "##,##0.00") & " " & Session("CurrentCurrencyCode")
                DataListOrderHistory.Visible = True
                pnlTotalOrderSum.Visible = True
            End If
        Catch err As Exception
            msgErr(err.Message & " at llbOrderHistory_Click")
        End Try
    End Sub

    Protected Sub DataListOrderHistory_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs)
        ' CommandArgument carries the order ID and is used both for the details procedure and for
        ' loading the order's items.
        If e.CommandName = "ShowOrderDetails" Then
            lblOrderID.Text = Resources.Resource.Client_MyAccount_OrderNum & e.CommandArgument
            Dim sdr As SqlDataReader
            Dim oConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            oConnection.Open()
            Dim oCommand As New SqlCommand()
            With oCommand
                .Connection = oConnection
                .CommandText = "[Order].[sp_GetOrderDetailed]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@OrderID", e.CommandArgument)
                sdr = .ExecuteReader()
                ' Only the first row returned is read. All labels below come from that single row.
                sdr.Read()
                lblOrderStatus.Text = "(" & sdr("StatusName") & ")"

                Dim cc As CustomerContact.CustomerContactRow
                ' Throwaway contact rows are created from a new table but never added to it. They
                ' exist only so the shared address formatter can work with the shipping and
                ' billing data.
                Dim sdt As New CustomerContact.CustomerContactDataTable
                cc = sdt.NewCustomerContactRow
                With cc
                    .Name = sdr("ShippingName")
                    .Address = sdr("ShippingAddress")
                    .City = sdr("ShippingCity")
                    .Country = sdr("ShippingCountry")
                    .Email = sdr("ShippingEmail")

                    ' Optional address fields that are NULL in the database are shown as "-". ICQ
                    ' is not part of an order, so it is always "-".
                    If sdr("ShippingZone") Is DBNull.Value Then .Zone = "-" Else .Zone = sdr("ShippingZone")
                    If sdr("ShippingZip") Is DBNull.Value Then .Zip = "-" Else .Zip = sdr("ShippingZip")
                    If sdr("ShippingTelephone") Is DBNull.Value Then .Phone = "-" Else .Phone = sdr("ShippingTelephone")
                    If sdr("ShippingFax") Is DBNull.Value Then .Fax = "-" Else .Fax = sdr("ShippingFax")
                    .ICQ = "-"
                End With


                Dim bc As CustomerContact.CustomerContactRow
                bc = sdt.NewCustomerContactRow
                With bc
                    .Name = sdr("BillingName")
                    .Address = sdr("BillingAddress")
                    .City = sdr("BillingCity")
                    .Country = sdr("BillingCountry")
                    .Email = sdr("BillingEmail")

                    If sdr("BillingZone") Is DBNull.Value Then .Zone = "-" Else .Zone = sdr("BillingZone")
                    If sdr("BillingZip") Is DBNull.Value Then .Zip = "-" Else .Zip = sdr("BillingZip")
                    If sdr("BillingTelephone") Is DBNull.Value Then .Phone = "-" Else .Phone = sdr("BillingTelephone")
                    If sdr("BillingFax") Is DBNull.Value Then .Fax = "-" Else .Fax = sdr("BillingFax")
                    .ICQ = "-"
                End With

                ' Names are HTML-encoded here, unlike the method and payment-type texts below,
                ' which are assigned as read.
                lblShippingName.Text = HttpUtility.HtmlEncode(sdr("ShippingName"))
                lblShippingInfo.Text = StringProcessing.ConvertToLinedAddress(cc)

                lblBillingName.Text = HttpUtility.HtmlEncode(sdr("BillingName"))
                lblBillingInfo.Text = StringProcessing.ConvertToLinedAddress(bc)

                lblShippingMethod.Text = sdr("ShippingMethod")
                lblPaymentType.Text = sdr("PaymentType")


                ' Each amount is converted from base units by the order's stored rate and rounded
                ' separately. Example: Sum 3000, rate 30, 10% discount, shipping 150 gives 100.00,
                ' 10.00 and 5.00.
                Dim totalPrice As Decimal = Math.Round(sdr("Sum") / sdr("CurrencyValue"), 2)
                Dim discount As Decimal = Math.Round(((sdr("Sum") / 100) * sdr("OrderDiscount")) / sdr("CurrencyValue"), 2)
                Dim shipping As Decimal = Math.Round(CType(sdr("ShippingCost"), Decimal) / sdr("CurrencyValue"), 2)

                lblTotalOrderPrice.Text = Format(totalPrice, "##,##0.00") & " " & sdr("CurrencyCode")
                lblOrderDiscount.Text = "-" & Format(discount, "##,##0.00") & " " & sdr("CurrencyCode") & " (" & sdr("OrderDiscount") & "%)"
                lblShippingPrice.Text = "+" & Format(shipping, "##,##0.00") & " " & sdr("CurrencyCode")

                ' The final figure is built from the already rounded parts. With the example
                ' above, 100.00 - 10.00 + 5.00 gives 95.00.
                lblTotalPrice.Text = Format(Math.Round(totalPrice - discount + shipping, 2), "##,##0.00") & " " & sdr("CurrencyCode")

                ' A NULL comment hides the label. Otherwise the comment text is appended after the
                ' caption as read.
                If sdr("CustomerComment").GetType.Name = "DBNull" Then
                    lblUserComments.Visible = False
                Else
                    lblUserComments.Text = Resources.Resource.Client_MyAccount_YourComment & " <br />&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & sdr("CustomerComment")
                    lblUserComments.Visible = True
                End If


                sdr.Close()
            End With
            oConnection.Close()

            'Load order items
            DataListOrderItems.DataSource = SQLData.GetOrderItems(CStr(e.CommandArgument))
            ' Item rows are bound after the reader and connection are closed, and then the details
            ' view is shown.
            DataListOrderItems.DataBind()
            MultiView1.ActiveViewIndex = 5
        End If
    End Sub
End Class
