' Admin page that loads one customer, chosen by the CustomerID request value, and lets staff edit
' the customer's common details and password, manage the contact address book, and page through
' the customer's orders. On first load, Page_Load reads the customer through a stored procedure
' and keeps the row in Session "EditCurrentCustomer" and the contacts in Session
' "EditCustomerContacts". It then fills the form and binds the first page of order history. Later
' handlers read and update those two session entries, so Page_Load must already have run for this
' customer. MultiView1 switches panels by index, and ViewState "AddOrEdit" tells the shared save
' button whether to insert or update a contact. Order paging keeps its start index, page size and
' record count as text in three labels, which the bind and navigation methods read and write.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Configuration
Imports System.Collections.Generic
Imports System.Web
Imports System.Web.HttpContext
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class Admin_ViewCustomer
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Control fields matching the page markup by ID; WithEvents lets the handlers below attach to
    ''' them with Handles clauses.
    ''' </summary>
    Protected WithEvents lblHead As Label
    Protected WithEvents lblCustomerName As Label
    Protected WithEvents Label3 As Label
    Protected WithEvents llbCommonInformation As LinkButton
    Protected WithEvents Label4 As Label
    Protected WithEvents llbAddressBook As LinkButton
    Protected WithEvents Label5 As Label
    Protected WithEvents llbOrderHistory As LinkButton
    Protected WithEvents Label6 As Label
    Protected WithEvents lblMessage As Label
    Protected WithEvents Label1 As Label
    Protected WithEvents lblLogin As Label
    Protected WithEvents llbChangePassword As LinkButton
    Protected WithEvents Label2 As Label
    Protected WithEvents lblRegistrationDate As Label
    Protected WithEvents Label8 As Label
    Protected WithEvents txtLastName As TextBox
    Protected WithEvents RequiredFieldValidator4 As RequiredFieldValidator
    Protected WithEvents Label9 As Label
    Protected WithEvents txtFirstName As TextBox
    Protected WithEvents RequiredFieldValidator5 As RequiredFieldValidator
    Protected WithEvents Label10 As Label
    Protected WithEvents txtWWW As TextBox
    Protected WithEvents Label11 As Label
    Protected WithEvents txtEmail As TextBox
    Protected WithEvents RequiredFieldValidator6 As RequiredFieldValidator
    Protected WithEvents RegularExpressionValidator2 As RegularExpressionValidator
    Protected WithEvents Label12 As Label
    Protected WithEvents chkSubscribed4News As CheckBox
    Protected WithEvents SqlDataSource2 As SqlDataSource
    Protected WithEvents btnChangeCommonInfo As Button
    Protected WithEvents ViewCommonInformation As View
    Protected WithEvents CustomerContacts As RadioButtonList
    Protected WithEvents btnAddNewContact As Button
    Protected WithEvents btnDeleteContact As Button
    Protected WithEvents btnEditContact As Button
    Protected WithEvents btnSetContactAsDefault As Button
    Protected WithEvents ViewAddressBook As View
    Protected WithEvents Localize1 As Localize
    Protected WithEvents txtOrderID As TextBox
    Protected WithEvents lblEmpty As Label
    Protected WithEvents btnSearchByID As Button
    Protected WithEvents Label14 As Label
    Protected WithEvents CheckBoxList1 As CheckBoxList
    Protected WithEvents btnSearchByStatus As Button
    Protected WithEvents SqlDataSource1 As SqlDataSource
    Protected WithEvents dvDataListNoRecords As HtmlControls.HtmlGenericControl
    Protected WithEvents DataListOrderHistory As DataList
    Protected WithEvents lblStatus As Label
    Protected WithEvents Localize2 As Localize
    Protected WithEvents txtGoToPage As TextBox
    Protected WithEvents lblPageNoFound As Label
    Protected WithEvents btnGoToPage As Button
    Protected WithEvents hrefFirst As HtmlControls.HtmlAnchor
    Protected WithEvents hrefPrevious As HtmlControls.HtmlAnchor
    Protected WithEvents hrefNext As HtmlControls.HtmlAnchor
    Protected WithEvents hrefLast As HtmlControls.HtmlAnchor
    ''' <summary>
    ''' These three labels hold the order-history paging state as text: start row index, page size
    ''' and total record count. The paging methods parse them with CType, CInt or Convert, so a
    ''' non-numeric value makes those conversions throw into the nearest Catch.
    ''' </summary>
    Protected WithEvents intCurrIndex As Label
    Protected WithEvents intPageSize As Label
    Protected WithEvents intRecordCount As Label
    Protected WithEvents PanelPading As Panel
    Protected WithEvents ViewOrderHistory As View
    Protected WithEvents lblMessageChangePassword As Label
    Protected WithEvents Label15 As Label
    Protected WithEvents txtNewPassword As TextBox
    Protected WithEvents RequiredFieldValidator2 As RequiredFieldValidator
    Protected WithEvents Label16 As Label
    Protected WithEvents txtNewPasswordConfirm As TextBox
    Protected WithEvents RequiredFieldValidator7 As RequiredFieldValidator
    Protected WithEvents btnChangePassword As Button
    Protected WithEvents ViewChangePassword As View
    Protected WithEvents lblAddressBookMessage As Label
    Protected WithEvents Label17 As Label
    Protected WithEvents txtContactName As TextBox
    Protected WithEvents RequiredFieldValidator14 As RequiredFieldValidator
    Protected WithEvents Label18 As Label
    Protected WithEvents cboCountry As DropDownList
    Protected WithEvents SqlDataSource3 As SqlDataSource
    Protected WithEvents Label19 As Label
    Protected WithEvents txtContactCity As TextBox
    Protected WithEvents RequiredFieldValidator8 As RequiredFieldValidator
    Protected WithEvents Label20 As Label
    Protected WithEvents txtContactZone As TextBox
    Protected WithEvents Label21 As Label
    Protected WithEvents txtContactAddress As TextBox
    Protected WithEvents RequiredFieldValidator1 As RequiredFieldValidator
    Protected WithEvents Label22 As Label
    Protected WithEvents txtContactZip As TextBox
    Protected WithEvents Label23 As Label
    Protected WithEvents txtContactPhone As TextBox
    Protected WithEvents RequiredFieldValidator12 As RequiredFieldValidator
    Protected WithEvents Label24 As Label
    Protected WithEvents txtContactFax As TextBox
    Protected WithEvents Label25 As Label
    Protected WithEvents txtContactEmail As TextBox
    Protected WithEvents RequiredFieldValidator13 As RequiredFieldValidator
    Protected WithEvents Label26 As Label
    Protected WithEvents txtContactICQ As TextBox
    Protected WithEvents btnAddChangeContact As Button
    Protected WithEvents ViewAddEditContact As View
    Protected WithEvents lblOrderID As Label
    Protected WithEvents lblOrderStatus As Label
    Protected WithEvents Label27 As Label
    Protected WithEvents lblBilling As Label
    Protected WithEvents Label28 As Label
    Protected WithEvents lblShipping As Label
    Protected WithEvents Label29 As Label
    Protected WithEvents lblShippingMethod As Label
    Protected WithEvents Label30 As Label
    Protected WithEvents lblPaymentType As Label
    Protected WithEvents Label31 As Label
    Protected WithEvents DataListOrderItems As DataList
    Protected WithEvents Label34 As Label
    Protected WithEvents lblTotalPrice As Label
    Protected WithEvents lblUserComments As Label
    Protected WithEvents ViewOrderDetails As View
    ''' <summary>
    ''' Handlers pick panels by index: 0 from the common-information link, 1 for the address book, 2
    ''' for order history, 3 for password change and 4 for the add/edit contact form.
    ''' </summary>
    Protected WithEvents MultiView1 As MultiView
    Protected WithEvents Message As Label
    Protected WithEvents UpdatePanel1 As UpdatePanel
    Protected WithEvents UpdateProgress1 As UpdateProgress

    ''' <summary>
    ''' Read from clsSettings each time the page object is built, that is on every request. It is
    ''' copied into intPageSize.Text only when paging is reset, on first load and on each search.
    ''' </summary>
    Private m_intPageSize As Integer = clsSettings.GetPageSize_OrderView()

    ''' <summary>
    ''' ASP.NET calls this before the page's controls are initialized; culture setup is handed off
    ''' to LanvoLin.Culture.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' With True, hides Message and clears its text; with False, only hides it and keeps the old
    ''' text. The String overload below is the one that shows an error.
    ''' </summary>
    Private Sub msgErr(ByVal Clean As Boolean)
        If Clean Then
            Message.Visible = False
            Message.Text = ""
        Else
            Message.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the text on a new line inside Message and makes the label visible; each error site
    ''' appends an " at ..." tag naming where it failed.
    ''' </summary>
    Private Sub msgErr(ByVal messageText As String)
        Message.Visible = True
        Message.Text = "<br/>" & messageText
    End Sub

    ''' <summary>
    ''' Switches to the common-information panel, index 0.
    ''' </summary>
    Protected Sub llbCommonInformation_Click(ByVal sender As Object, ByVal e As EventArgs)
        MultiView1.ActiveViewIndex = 0
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' A missing ShopName session value concatenates as an empty string, so the title still
        ' builds.
        Me.Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_ViewCustomer_Header

        ' Request searches query string, form, cookies and server variables. A missing key gives
        ' Nothing, which VB treats as equal to "", so it redirects too. The one-argument Redirect
        ' ends the response, so nothing below runs without a customer ID.
        If Request("CustomerID") = "" Then
            Response.Redirect("default.aspx")
        End If

        ' Data is loaded only on the first request; postbacks rely on the session entries and
        ' control state set here.
        If Not Page.IsPostBack Then

            ' create objects
            Dim myCustomerTable As New Customer.CustomerDataTable
            ' Starts as a blank row. If the procedure returns no row, this unfilled row is what
            ' reaches the session and the form.
            Dim CurrentCustomer As Customer.CustomerRow = myCustomerTable.NewCustomerRow()
            Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

            Try
                'populate country list
                cboCountry.DataBind()
                myConnection.Open()
                Dim myCommand As New SqlCommand()
                With myCommand
                    .Connection = myConnection
                    .CommandText = "[Customers].[sp_GetCustomerByID]"
                    .CommandType = CommandType.StoredProcedure
                    ' The raw request string is passed as the parameter value; any conversion to
                    ' the column type is left to the stored procedure.
                    .Parameters.AddWithValue("@CustomerID", Request("CustomerID"))
                    Dim myReader As SqlDataReader = .ExecuteReader
                    ' Each row read builds a fresh CustomerRow, so if several rows come back the
                    ' last one is the one kept.
                    Do While myReader.Read = True
                        CurrentCustomer = myCustomerTable.NewCustomerRow()
                        With CurrentCustomer
                            ' ID is kept as a string; it is later sent back as the customer key
                            ' for updates, contact lookups and base-contact changes.
                            .ID = myReader("ID").ToString()
                            .CustomerGroupID = CType(myReader("CustomerGroupID"), Integer)
                            .Login = CStr(myReader("Login"))
                            .Password = CStr(myReader("Password"))
                            .FirstName = CType(myReader("FirstName"), String)
                            .LastName = CType(myReader("LastName"), String)

                            ' Encoded because a Label renders its Text as HTML; the name is shown
                            ' last name first.
                            lblCustomerName.Text = HttpUtility.HtmlEncode(.LastName & " " & .FirstName)

                            ' DBNull.ToString gives an empty string, the same value
                            ' btnDeleteContact stores when the last contact is removed.
                            .BaseContact = myReader("BaseContact").ToString   'cause null
                            ' A null WWW becomes "" so the text box below always gets a string.
                            If myReader("WWW").GetType.Name() = "DBNull" Then
                                .WWW = ""
                            Else
                                .WWW = CType(myReader("WWW"), String)
                            End If
                            ' These columns are cast without null checks; a DBNull in any of them
                            ' throws InvalidCastException, which lands in the Catch and is shown
                            ' via msgErr.
                            .RegistrationDate = CType(myReader("RegistrationDateTime"), DateTime)
                            .Subscribed4News = CType(myReader("Subscribed4News"), Boolean)
                            .Email = CStr(myReader("Email"))
                            .OfferListID = CType(myReader("OfferTypeID"), Integer)
                            .GroupName = CStr(myReader("GroupName"))
                            .GroupDiscount = CType(myReader("GroupDiscount"), Decimal)
                        End With
                    Loop
                    myReader.Close()

                    'Save current customer
                    Session("EditCurrentCustomer") = CurrentCustomer

                    'save current contacts into session
                    Session("EditCustomerContacts") = SQLData.GetCustomerContacts(CurrentCustomer.ID)

                    ' Text boxes encode their own value when rendered, so only the label text
                    ' (Login) is encoded here.
                    With CurrentCustomer
                        lblLogin.Text = HttpUtility.HtmlEncode(.Login)
                        ' The DateTime is converted to text implicitly, using the thread culture
                        ' set up in InitializeCulture.
                        lblRegistrationDate.Text = .RegistrationDate
                        txtFirstName.Text = .FirstName
                        txtLastName.Text = .LastName
                        txtWWW.Text = .WWW
                        txtEmail.Text = .Email
                        chkSubscribed4News.Checked = .Subscribed4News
                    End With

                    ' Must follow the two session writes above, since DisplayAddressBook reads
                    ' both entries.
                    DisplayAddressBook()
                End With

                myConnection.Close()


                ' order history
                intPageSize.Text = CStr(m_intPageSize)
                ' Paging starts at row 0; DtDataBind parses these two labels, so they must be set
                ' before it runs.
                intCurrIndex.Text = "0"

                DtDataBind()
                ' End order history
            Catch InvalidOperationException As Exception

                myConnection.Close()
                ' Any exception from the load, including a cast failure above, ends up as a
                ' visible message tagged " at Load".
                msgErr(InvalidOperationException.Message & " at Load")
            Finally
                myConnection.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the radio list from the session contact table. Each item's Text is HTML with every
    ''' field value encoded, and its Value is the contact ID. The contact whose ID equals the
    ''' session customer's BaseContact gets the default mark. Zone, Zip, Fax and ICQ lines appear
    ''' only when their trimmed value is non-empty. The select, delete, edit and set-default
    ''' handlers all act on the selected Value, so this method also sets the selection and button
    ''' state.
    ''' </summary>
    Private Sub DisplayAddressBook()
        CustomerContacts.Items.Clear()
        Dim li As ListItem

        Dim contact As CustomerContact.CustomerContactRow
        For Each contact In CType(Session("EditCustomerContacts"), CustomerContact.CustomerContactDataTable)
            li = New ListItem
            li.Text = "<b>" & Resources.Resource.Admin_ViewCustomer_ContactPerson & ":</b>&nbsp;" & HttpUtility.HtmlEncode(contact.Name)
            ' The customer row is re-read from Session for each contact, so a BaseContact changed
            ' just before the call is reflected here.
            If contact.ID = CType(Session("EditCurrentCustomer"), Customer.CustomerRow).BaseContact Then
                li.Text &= "&nbsp;" & Resources.Resource.Admin_ViewCustomer_Default
            End If
            li.Text &= "<br />"
            li.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewCustomer_ContactCountry & "</b>&nbsp;" & HttpUtility.HtmlEncode(contact.Country) & "<br />"
            li.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewCustomer_ContactCity & "</b>&nbsp;" & HttpUtility.HtmlEncode(contact.City) & "<br />"
            If contact.Zone.Trim <> "" Then
                li.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewCustomer_ContactZone & "</b>&nbsp;" & HttpUtility.HtmlEncode(contact.Zone) & "<br />"
            End If
            If contact.Zip.Trim <> "" Then
                li.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewCustomer_ContactZip & ":</b>&nbsp;" & HttpUtility.HtmlEncode(contact.Zip) & "<br />"
            End If
            li.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewCustomer_ContactAddress & "</b>&nbsp;" & HttpUtility.HtmlEncode(contact.Address) & "<br />"
            li.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewCustomer_ContactPhone & "</b>&nbsp;" & HttpUtility.HtmlEncode(contact.Phone) & "<br />"
            If contact.Fax.Trim <> "" Then
                li.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewCustomer_ContactFax & "</b>&nbsp;" & HttpUtility.HtmlEncode(contact.Fax) & "<br />"
            End If
            li.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewCustomer_ContactEmail & "</b>&nbsp;" & HttpUtility.HtmlEncode(contact.Email) & "<br />"
            ' ICQ is the last line, so it has no trailing line break.
            If contact.ICQ.Trim <> "" Then
                li.Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewCustomer_ContactICQ & "</b>&nbsp;" & HttpUtility.HtmlEncode(contact.ICQ)
            End If
            li.Value = contact.ID
            CustomerContacts.Items.Add(li)
        Next
        ' Selecting the first item guarantees SelectedValue is set for the contact buttons. With
        ' no contacts, the buttons are disabled instead.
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

    ''' <summary>
    ''' Saves the edited common fields in two steps on one reused command: the info update, then a
    ''' group change. After both succeed, the session customer row gets the same values. The
    ''' demo-mode check at the top is repeated in every handler that writes data or opens the
    ''' contact form; it shows a message and stops.
    ''' </summary>
    Protected Sub btnChangeCommonInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangeCommonInfo.Click
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            Message.Text = Resources.Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Exit Sub
        End If
        ' create objects
        Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            myConnection.Open()
            Dim myCommand As New SqlCommand()
            With myCommand
                .Connection = myConnection
                .CommandText = "[Customers].[sp_UpdateCustomerInfo]"
                .CommandType = CommandType.StoredProcedure
                ' The command object is reused for both procedures, so parameters are cleared
                ' before each set. Otherwise the second call would also carry the first call's six
                ' parameters.
                .Parameters.Clear()
                ' The customer key comes from the session row, not the request, so the customer
                ' loaded in Page_Load is the one updated.
                .Parameters.AddWithValue("@CustomerID", CType(Session("EditCurrentCustomer"), Customer.CustomerRow).ID)
                .Parameters.AddWithValue("@FirstName", txtFirstName.Text)
                .Parameters.AddWithValue("@LastName", txtLastName.Text)
                .Parameters.AddWithValue("@WWW", txtWWW.Text)
                .Parameters.AddWithValue("@Subscribed4News", chkSubscribed4News.Checked)
                .Parameters.AddWithValue("@Email", txtEmail.Text)
                .ExecuteNonQuery()

                .CommandText = "[Customers].[sp_ChangeCustomerGroup]"
                .CommandType = CommandType.StoredProcedure
                .Parameters.Clear()
                .Parameters.AddWithValue("@CustomerID", CType(Session("EditCurrentCustomer"), Customer.CustomerRow).ID)
                ' The group ID is set to 1 on every save, regardless of the CustomerGroupID read
                ' in Page_Load.
                .Parameters.AddWithValue("@CustomerGroupID", 1)
                .ExecuteNonQuery()
            End With

            myConnection.Close()

            ' Success is reported in lblMessage, a different label from Message, which carries
            ' errors.
            lblMessage.Text = "<br />" + Resources.Resource.Admin_ViewCustomer_Saved + "<br />"
            lblMessage.Visible = True

            'save data into session
            With CType(Session("EditCurrentCustomer"), Customer.CustomerRow)
                ' The session row is updated only after both database calls succeed; on an
                ' exception the Catch skips this, so the session keeps the last saved values.
                .FirstName = txtFirstName.Text
                .LastName = txtLastName.Text
                .WWW = txtWWW.Text
                .Subscribed4News = chkSubscribed4News.Checked
                .Email = txtEmail.Text
            End With

        Catch InvalidOperationException As Exception
            myConnection.Close()
            msgErr(InvalidOperationException.Message & " at btnChangeCommonInfo_Click")
        Finally
            myConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Changes the password only when both fields match exactly; otherwise only the mismatch
    ''' message is shown. There is no Try here, so an exception from Secure.ChangePassword leaves
    ''' the handler without setting either message.
    ''' </summary>
    Protected Sub btnChangePassword_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangePassword.Click
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            Message.Text = Resources.Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Exit Sub
        End If
        If txtNewPassword.Text = txtNewPasswordConfirm.Text Then
            Secure.ChangePassword(CType(Session("EditCurrentCustomer"), Customer.CustomerRow).ID, txtNewPassword.Text)
            lblMessageChangePassword.Text = Resources.Resource.Admin_ViewCustomer_PasswordSaved
        Else
            lblMessageChangePassword.Text = Resources.Resource.Admin_ViewCustomer_DiffrentPasswords
        End If
        lblMessageChangePassword.Visible = True
    End Sub

    ''' <summary>
    ''' Switches to the password panel, index 3.
    ''' </summary>
    Protected Sub llbChangePassword_Click(ByVal sender As Object, ByVal e As EventArgs)
        MultiView1.ActiveViewIndex = 3
    End Sub

    ''' <summary>
    ''' Switches to the address book panel, index 1.
    ''' </summary>
    Protected Sub llbAddressBook_Click(ByVal sender As Object, ByVal e As EventArgs)
        MultiView1.ActiveViewIndex = 1
    End Sub

    ''' <summary>
    ''' Writes the selected contact as the base contact in the database first, then mirrors it into
    ''' the session row. DisplayAddressBook then moves the default mark, since it reads BaseContact
    ''' from that row.
    ''' </summary>
    Protected Sub btnSetContactAsDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetContactAsDefault.Click
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            Message.Text = Resources.Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Exit Sub
        End If
        SQLData.ChangeBaseContact(CType(Session("EditCurrentCustomer"), Customer.CustomerRow).ID, CustomerContacts.SelectedValue)
        CType(Session("EditCurrentCustomer"), Customer.CustomerRow).BaseContact = CustomerContacts.SelectedValue
        DisplayAddressBook()
    End Sub

    ''' <summary>
    ''' Deletes the selected contact in the database, then removes its row from the session table
    ''' and its radio item. If it was the base contact, the first remaining item becomes the base in
    ''' both session and database. For example, with A as default plus B and C, deleting A makes B
    ''' the default. When nothing remains, BaseContact becomes "". The list is then rebuilt.
    ''' </summary>
    Protected Sub btnDeleteContact_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteContact.Click
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            Message.Text = Resources.Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Exit Sub
        End If
        SQLData.DeleteContact(CustomerContacts.SelectedValue)
        Dim IsBaseContactDeleted As Boolean

        Dim contact As CustomerContact.CustomerContactRow
        For Each contact In CType(Session("EditCustomerContacts"), CustomerContact.CustomerContactDataTable)
            ' One pass finds the selected row and notes whether it was also the base contact,
            ' before the row is deleted below.
            If contact.ID = CType(Session("EditCurrentCustomer"), Customer.CustomerRow).BaseContact AndAlso contact.ID = CustomerContacts.SelectedValue Then
                IsBaseContactDeleted = True
            End If
            If contact.ID = CustomerContacts.SelectedValue Then
                contact.Delete()
                ' The item is removed here so that Items(0) below already reflects the remaining
                ' contacts when choosing a new base.
                CustomerContacts.Items.Remove(CustomerContacts.SelectedItem)
                ' The loop stops at the first row with the selected ID, so at most one row is
                ' removed.
                Exit For
            End If
        Next
        If IsBaseContactDeleted Then
            If CustomerContacts.Items.Count >= 1 Then
                CType(Session("EditCurrentCustomer"), Customer.CustomerRow).BaseContact = CustomerContacts.Items(0).Value
                SQLData.ChangeBaseContact(CType(Session("EditCurrentCustomer"), Customer.CustomerRow).ID, CustomerContacts.Items(0).Value)
            Else
                CType(Session("EditCurrentCustomer"), Customer.CustomerRow).BaseContact = ""
                SQLData.ChangeBaseContact(CType(Session("EditCurrentCustomer"), Customer.CustomerRow).ID, "")
            End If
        End If
        DisplayAddressBook()
    End Sub

    ''' <summary>
    ''' Saves the contact form. ViewState "AddOrEdit", set by btnAddNewContact or btnEditContact,
    ''' picks the insert or update procedure and its key parameter; the ten field parameters are
    ''' shared. When the mode is neither value, CommandText stays empty and ExecuteNonQuery throws;
    ''' the Catch then shows the error and the contact list is not reloaded.
    ''' </summary>
    Protected Sub btnAddChangeContact_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddChangeContact.Click
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            Message.Text = Resources.Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Exit Sub
        End If
        ' create objects
        Dim myConnection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)

        Try
            myConnection.Open()
            Dim myCommand As New SqlCommand()
            With myCommand
                .Connection = myConnection
                Select Case CStr(ViewState("AddOrEdit"))
                    Case "Add"
                        .CommandText = "[Customers].[sp_InsertCustomerContact]"
                        .Parameters.AddWithValue("@CustomerGuid", CType(Session("EditCurrentCustomer"), Customer.CustomerRow).ID)
                    Case "Edit"
                        .CommandText = "[Customers].[sp_UpdateCustomerContact]"
                        ' Edit targets the current radio selection, the same contact
                        ' btnEditContact copied into the form.
                        .Parameters.AddWithValue("@ContactID", CustomerContacts.SelectedValue)
                End Select
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@Name", txtContactName.Text)
                ' The country is sent as the item's display text, not its value; btnEditContact
                ' finds the item again by that text.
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

            myConnection.Close()
        Catch InvalidOperationException As Exception
            msgErr(InvalidOperationException.Message & " at btnAddChangeContact_Click")
            ' Exit Sub skips the reload below on failure; the Finally block still runs first.
            Exit Sub
        Finally
            myConnection.Close()
        End Try

        ' Contacts are re-read from the database so that a newly inserted contact appears with its
        ' stored ID.
        Session("EditCustomerContacts") = SQLData.GetCustomerContacts(CType(Session("EditCurrentCustomer"), Customer.CustomerRow).ID)

        ' When exactly one contact exists after the save, it becomes the base contact. For
        ' example, a customer with no contacts who adds one gets it as default; editing a sole
        ' contact sets it again.
        If CType(Session("EditCustomerContacts"), CustomerContact.CustomerContactDataTable).Rows.Count = 1 Then
            Dim contact As CustomerContact.CustomerContactRow
            contact = CType(Session("EditCustomerContacts"), CustomerContact.CustomerContactDataTable).Rows(0)
            SQLData.ChangeBaseContact(CType(Session("EditCurrentCustomer"), Customer.CustomerRow).ID, contact.ID)
            CType(Session("EditCurrentCustomer"), Customer.CustomerRow).BaseContact = contact.ID
        End If
        DisplayAddressBook()
        MultiView1.ActiveViewIndex = 1
    End Sub

    ''' <summary>
    ''' Prepares the form for a new contact: records "Add" in ViewState so it survives the postback
    ''' to the save button, resets every field and the country to the first item, and shows panel 4.
    ''' </summary>
    Protected Sub btnAddNewContact_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddNewContact.Click
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            Message.Text = Resources.Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Exit Sub
        End If
        ViewState("AddOrEdit") = "Add"
        btnAddChangeContact.Text = Resources.Resource.Admin_ViewCustomer_Add
        txtContactName.Text = ""
        cboCountry.SelectedIndex = 0
        txtContactCity.Text = ""
        txtContactZone.Text = ""
        txtContactAddress.Text = ""
        txtContactZip.Text = ""
        txtContactPhone.Text = ""
        txtContactFax.Text = ""
        txtContactEmail.Text = ""
        txtContactICQ.Text = ""
        MultiView1.ActiveViewIndex = 4
    End Sub

    ''' <summary>
    ''' Copies the selected contact into the form and sets the mode to "Edit". The country is
    ''' matched by item text; if no item matches, the previous country selection stays. If no row
    ''' has the selected ID, the form keeps its earlier contents but still opens in edit mode.
    ''' </summary>
    Protected Sub btnEditContact_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditContact.Click
        If Session("isDemoMode") = True And Session("isDebug") = False Then
            Message.Text = Resources.Resource.Admin_ViewCustomer_FuncNotAvailable
            Message.Visible = True
            Exit Sub
        End If
        Dim contact As CustomerContact.CustomerContactRow
        For Each contact In CType(Session("EditCustomerContacts"), CustomerContact.CustomerContactDataTable)
            If contact.ID = CustomerContacts.SelectedValue Then
                With contact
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
        ViewState("AddOrEdit") = "Edit"
        btnAddChangeContact.Text = Resources.Resource.Admin_ViewCustomer_Edit
        MultiView1.ActiveViewIndex = 4
    End Sub

    ''' <summary>
    ''' Switches to the order history panel, index 2.
    ''' </summary>
    Protected Sub llbOrderHistory_Click(ByVal sender As Object, ByVal e As EventArgs)
        MultiView1.ActiveViewIndex = 2
    End Sub


    ' order history
    Protected Sub DataListOrderHistory_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataListCommandEventArgs) Handles DataListOrderHistory.ItemCommand
        ' Only the ShowOrderDetails command acts; its CommandArgument becomes the OrderID query
        ' value of ViewOrder.aspx.
        If CStr(e.CommandName) = "ShowOrderDetails" Then
            Response.Redirect("ViewOrder.aspx?OrderID=" & e.CommandArgument)
        End If
    End Sub

    ''' <summary>
    ''' Searches this customer's orders by a typed order number. It clears any error, hides the
    ''' pager and empty-result label, and resets paging to row 0 before binding. Text that IsNumeric
    ''' rejects shows lblEmpty instead. IsNumeric also accepts values such as 1.5; the text is sent
    ''' trimmed as a string parameter.
    ''' </summary>
    Protected Sub btnSearchByID_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try

            msgErr(True)
            PanelPading.Visible = False
            lblEmpty.Visible = False
            If txtOrderID.Text IsNot Nothing Then
                If IsNumeric(txtOrderID.Text) Then
                    intPageSize.Text = CStr(m_intPageSize)
                    intCurrIndex.Text = "0"
                    DtDataBind_ByID()
                Else
                    lblEmpty.Visible = True
                End If
            Else
                lblEmpty.Visible = True
            End If
        Catch exc As Exception
            msgErr(exc.Message + " at Show")
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds from row 0 using the statuses checked in CheckBoxList1. The pager panel is shown
    ''' only when the record count reaches the page size. With a page size of 10, 7 records hide it
    ''' and 10 or more show it.
    ''' </summary>
    Protected Sub btnSearchByStatus_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            msgErr(True)
            intPageSize.Text = CStr(m_intPageSize)
            intCurrIndex.Text = "0"

            DtDataBind()

            lblEmpty.Visible = False
            If intRecordCount.Text <> "" Then
                If CType(intRecordCount.Text, Integer) < CType(intPageSize.Text, Integer) Then
                    PanelPading.Visible = False
                Else
                    PanelPading.Visible = True
                End If
            Else
                PanelPading.Visible = False
            End If

        Catch exc As Exception
            Me.msgErr(exc.Message + " at btnSearchByStatus")
        End Try
    End Sub

    Private Function GetCmd(ByVal intID As Integer) As String
        Select Case intID
            Case 0
                Try
                    Dim s As String = ""
                    Dim hstStatusID As New List(Of Integer)
                    Dim i As Integer
                    Dim myItem As ListItem
                    hstStatusID.Clear()
                    ' Each checked status value passes CInt, so only integers reach the SQL text;
                    ' a non-integer value throws into the Catch below.
                    For Each myItem In CheckBoxList1.Items
                        If myItem.Selected Then
                            hstStatusID.Add(CInt(myItem.Value))
                        End If
                    Next
                    s = "SELECT [Order].[Order].OrderID, [Order].[Order].OrderDiscount, [Order].OrderStatus.StatusName, [Order].[Order].Sum, " + _
                   "[Order].[Order].OrderDate, [Order].[Order].CurrencyCode, " + _
                   "[Order].[Order].CurrencyValue, [Order].[Order].ShippingMethod, [Order].[Order].PaymentType, Customers.Customer.ID, " + _
                   "Customers.Customer.FirstName, Customers.Customer.LastName, Customers.Customer.ID2, [Order].[Order].CustomerID " + _
                   "FROM  [Order].[Order] INNER JOIN  [Order].OrderStatus ON [Order].[Order].OrderStatusID = [Order].OrderStatus.OrderStatusID " + _
                   "INNER JOIN Customers.Customer ON [Order].[Order].CustomerID = Customers.Customer.ID "

                    If Page.Request("CustomerID") = "" Then
                        If hstStatusID.Count > 0 Then
                            s += " WHERE "
                        End If
                    Else
                        ' With a customer ID and statuses 2 and 5 checked, the loop below produces
                        ' "WHERE CustomerID = @CustomerID AND ( ...OrderStatusID = '2' or
                        ' ...OrderStatusID = '5' )". With no status checked, only the customer
                        ' filter applies.
                        If hstStatusID.Count > 0 Then
                            s += " WHERE CustomerID = @CustomerID AND (  "
                        Else
                            s += " WHERE CustomerID = @CustomerID "
                        End If
                    End If
                    For Each myElememnt As Integer In hstStatusID
                        i += 1
                        s += " [Order].[Order].OrderStatusID = '" & myElememnt & "' "
                        ' " or " goes between conditions only, so the count i stops it after the
                        ' last one.
                        If i < hstStatusID.Count Then
                            s += " or "
                        End If
                    Next
                    If hstStatusID.Count > 0 Then
                        s += " )  "
                    End If
                    ' Newest orders come first, so the first page holds the most recent ones.
                    s += " ORDER BY [Order].[Order].OrderDate DESC"

                    Return s
                Catch exc As Exception
                    msgErr(exc.Message + " at Cmd")
                    Return ""
                End Try
            Case 1
                Try
                    ' The customer ID and the typed order number are sent as parameters, which
                    ' DtDataBind_ByID adds before filling.
                    Dim s As String = "EXEC [Order].[sp_GetCustomerOrderHistory] @CustomerID = @CustomerID, @OrderID = @OrderID"

                    Return s
                Catch exc As Exception
                    msgErr(exc.Message + " at Cmd")
                    Return ""
                End Try
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Binds the single-order search in two fills. The first loads every row only to count them.
    ''' The second loads just the rows from intCurrIndex up to the page size. Fill opens and closes
    ''' the connection itself. Unlike DtDataBind, it does not switch the no-records block or the
    ''' list's visibility.
    ''' </summary>
    Private Sub DtDataBind_ByID()
        Dim sqlConn As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            Dim adpt As New SqlDataAdapter(GetCmd(1), sqlConn)
            adpt.SelectCommand.Parameters.AddWithValue("@CustomerID", If(Page.Request("CustomerID"), ""))
            adpt.SelectCommand.Parameters.AddWithValue("@OrderID", txtOrderID.Text.Trim())
            Dim ds As New DataSet
            adpt.Fill(ds)
            intRecordCount.Text = ds.Tables(0).Rows.Count

            ds = Nothing
            ds = New DataSet
            ' The Fill overload with a start record and maximum count keeps only that slice. For
            ' example, a start of 10 and a size of 10 keeps rows 10 to 19.
            adpt.Fill(ds, CType(intCurrIndex.Text, Integer), CType(intPageSize.Text, Integer), "Order")

            DataListOrderHistory.DataSource = ds.Tables(0).DefaultView
            DataListOrderHistory.DataBind()

            sqlConn.Close()
            PrintStatus()
        Catch exc As Exception
            Me.msgErr(exc.Message + " at Dt2")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the status-filtered order list starting at intCurrIndex; Page_Load, the status search
    ''' and all four navigation handlers use it. With zero rows it shows the no-records block and
    ''' skips the paged fill; otherwise it fetches just the page slice. PrintStatus runs in both
    ''' cases, so the count text is always refreshed.
    ''' </summary>
    Private Sub DtDataBind()
        Try
            Dim sqlConn As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim adpt As New SqlDataAdapter(GetCmd(0), sqlConn)
            adpt.SelectCommand.Parameters.AddWithValue("@CustomerID", If(Page.Request("CustomerID"), ""))
            Dim ds As New DataSet
            adpt.Fill(ds)
            intRecordCount.Text = ds.Tables(0).Rows.Count
            If ds.Tables(0).Rows.Count = 0 Then
                dvDataListNoRecords.Visible = True
                DataListOrderHistory.Visible = False
            Else
                dvDataListNoRecords.Visible = False
                DataListOrderHistory.Visible = True
                ds = Nothing
                ds = New DataSet
                adpt.Fill(ds, CType(intCurrIndex.Text, Integer), CType(intPageSize.Text, Integer), "Order")

                DataListOrderHistory.DataSource = ds.Tables(0).DefaultView
                DataListOrderHistory.DataBind()
            End If

            PrintStatus()
        Catch exc As Exception
            msgErr(exc.Message & " at Dt")
        End Try
    End Sub

    ''' <summary>
    ''' Same as DtDataBind but takes the start row as an argument instead of parsing intCurrIndex;
    ''' btnGoToPage uses it. It has no zero-row branch, so it always binds the list.
    ''' </summary>
    Private Sub DtDataBind(ByVal iCurrIndex As Integer)
        Try
            Dim sqlConn As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
            Dim adpt As New SqlDataAdapter(GetCmd(0), sqlConn)
            adpt.SelectCommand.Parameters.AddWithValue("@CustomerID", If(Page.Request("CustomerID"), ""))
            Dim ds As New DataSet
            adpt.Fill(ds)
            intRecordCount.Text = ds.Tables(0).Rows.Count

            ds = Nothing
            ds = New DataSet
            adpt.Fill(ds, iCurrIndex, CType(intPageSize.Text, Integer), "Order")

            DataListOrderHistory.DataSource = ds.Tables(0).DefaultView
            DataListOrderHistory.DataBind()

            sqlConn.Close()

            PrintStatus()
        Catch exc As Exception
            Me.msgErr(exc.Message & " at Dt")
        End Try
    End Sub

    ''' <summary>
    ''' Goes back to row 0; DtDataBind catches its own errors, so no Try is needed here.
    ''' </summary>
    Public Sub ShowFirst(ByVal s As Object, ByVal e As EventArgs)
        intCurrIndex.Text = "0"
        DtDataBind()
    End Sub

    ''' <summary>
    ''' Steps back one page, stopping at 0. With a size of 10, index 10 goes to 0, and a result of
    ''' -5 would also become 0.
    ''' </summary>
    Public Sub ShowPrevious(ByVal s As Object, ByVal e As EventArgs)
        Try
            intCurrIndex.Text = CStr(CType(intCurrIndex.Text, Integer) - CType(intPageSize.Text, Integer))
            If CType(intCurrIndex.Text, Integer) < 0 Then
                intCurrIndex.Text = "0"
            End If

            DtDataBind()
        Catch exc As Exception
            Me.msgErr(exc.Message + " at ShowPrevious")
        End Try
    End Sub

    ''' <summary>
    ''' Advances one page only when more rows remain, then rebinds.
    ''' </summary>
    Public Sub ShowNext(ByVal s As Object, ByVal e As EventArgs)
        Try
            ' Moves forward only while index + size is below the record count. With 25 records
            ' and a page size of 10, index 0 goes to 10 and 10 goes to 20. At 20 the index stays
            ' put and the same page is bound again.
            If CType(intCurrIndex.Text, Integer) + CType(intPageSize.Text, Integer) < CType(intRecordCount.Text, Integer) Then
                intCurrIndex.Text = CStr(CType(intCurrIndex.Text, Integer) + CType(intPageSize.Text, Integer))
            End If

            DtDataBind()
        Catch exc As Exception
            Me.msgErr(exc.Message + " at ShowNext")
        End Try
    End Sub

    ''' <summary>
    ''' Jumps to the start of the last page. With 25 records and a size of 10, 25 Mod 10 = 5, so the
    ''' index becomes 20. With 30 records the remainder is 0, so the index is 30 - 10 = 20.
    ''' </summary>
    Public Sub ShowLast(ByVal s As Object, ByVal e As EventArgs)
        Try
            Dim i As Integer = CType(intRecordCount.Text, Integer) Mod CType(intPageSize.Text, Integer)
            If i > 0 Then
                intCurrIndex.Text = CStr(CType(intRecordCount.Text, Integer) - i)
            Else
                intCurrIndex.Text = CStr(CType(intRecordCount.Text, Integer) - CType(intPageSize.Text, Integer))
            End If

            DtDataBind()
        Catch exc As Exception
            Me.msgErr(exc.Message + " at ShowLast")
        End Try
    End Sub

    ''' <summary>
    ''' Writes "total records, page X of Y" as HTML into lblStatus. X is index / size + 1; for
    ''' example, index 20 with size 10 gives page 3. The navigation paths shown always keep the
    ''' index a multiple of the size, so that division is exact. Y is 1 when there are fewer records
    ''' than one page; otherwise it rounds up, so 25 records in pages of 10 give 3 pages and 30 give
    ''' 3.
    ''' </summary>
    Private Sub PrintStatus()
        Try
            lblStatus.Text = Resources.Resource.Admin_ViewCustomer_TotalRecords & ": <b>" & intRecordCount.Text()
            lblStatus.Text = lblStatus.Text & "</b> - " & Resources.Resource.Admin_ViewCustomer_Page & ":<b> "
            lblStatus.Text = lblStatus.Text & Convert.ToString(Convert.ToInt32(Convert.ToInt32(intCurrIndex.Text) / Convert.ToInt32(intPageSize.Text) + 1))
            lblStatus.Text = lblStatus.Text & "</b> " & Resources.Resource.Admin_ViewCustomer_Of & " <b>"

            If Convert.ToInt32(intRecordCount.Text) < Convert.ToInt32(intPageSize.Text) Then
                lblStatus.Text = lblStatus.Text & "1"
            Else
                If CInt(intRecordCount.Text) Mod CInt(intPageSize.Text) > 0 Then
                    lblStatus.Text = lblStatus.Text & Convert.ToString(Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text)) + 1)
                Else
                    lblStatus.Text = lblStatus.Text & Convert.ToString(Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text)))
                End If
            End If
            lblStatus.Text = lblStatus.Text & "</b>"
        Catch exc As Exception
            msgErr(exc.Message & " at PrintStatus")
        End Try
    End Sub

    ''' <summary>
    ''' Jumps to a typed page number. It rebuilds the same page total as PrintStatus and rejects
    ''' numbers below 1 or above that total by showing lblPageNoFound. A valid page p sets the index
    ''' to (p - 1) * size; page 3 with size 10 gives 20. IsNumeric accepts decimals, which CInt
    ''' rounds to the nearest integer with ties to even, so 2.5 becomes page 2.
    ''' </summary>
    Protected Sub btnGoToPage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGoToPage.Click
        Dim totalPages As Integer = 0
        Try
            If Not IsNumeric(txtGoToPage.Text) Then
                lblPageNoFound.Visible = True
                Exit Sub
            End If
            If Convert.ToInt32(intRecordCount.Text) < Convert.ToInt32(intPageSize.Text) Then
                totalPages = 1
            Else
                If CInt(intRecordCount.Text) Mod CInt(intPageSize.Text) > 0 Then
                    totalPages = Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text)) + 1
                Else
                    totalPages = Convert.ToInt32(Convert.ToInt32(intRecordCount.Text) \ Convert.ToInt32(intPageSize.Text))
                End If
            End If
            If CInt(txtGoToPage.Text) > totalPages Or CInt(txtGoToPage.Text) <= 0 Then
                lblPageNoFound.Visible = True
            Else
                lblPageNoFound.Visible = False
                intCurrIndex.Text = CStr((CInt(txtGoToPage.Text) - 1) * CInt(intPageSize.Text))
                DtDataBind(CInt(intCurrIndex.Text))
            End If
        Catch exc As Exception
            msgErr(exc.Message & " at PageChange")
        End Try
    End Sub

End Class
