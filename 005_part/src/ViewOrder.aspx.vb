Imports System.Configuration
Imports System.Data
Imports System.Data.SqlClient
Imports Resources

Partial Class Admin_ViewOrder
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' ASP.NET calls this override early in the page lifecycle, before controls are built and
    ''' before Page_Load, so whatever LanvoLin.Culture sets here is already in effect when the
    ''' Resources.Resource strings and the Format calls below run.
    ''' </summary>
    Protected Overrides Sub InitializeCulture()
        LanvoLin.Culture.InitializeCulture()
    End Sub

    ''' <summary>
    ''' Page_Load has no IsPostBack check, so it runs on every request, including the postback that
    ''' raises btnChangeStatus_Click. It always reloads the order, refreshes ViewState("Email") and
    ''' shows the status as stored before the click handler runs.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The title is built before the null check below. HtmlText turns a missing OrderID into an
        ' empty string, so this line cannot fail on it.
        Page.Title = Session("ShopName") & " - " & Resources.Resource.Admin_ViewOrder_ItemNum & HtmlText(Request("OrderID"))

        ' Response.Redirect with one argument ends the response, so nothing below runs without an
        ' OrderID.
        If (Request("OrderID") Is Nothing) Then Response.Redirect("default.aspx")
        lblOrderID.Text = Resources.Resource.Admin_ViewOrder_ItemNum & HtmlText(Request("OrderID"))

        Dim _connection As New SqlConnection(ConfigurationManager.ConnectionStrings("TallalinConnectionString").ConnectionString)
        Try
            _connection.Open()

            Dim _command As SqlCommand = New SqlCommand()
            With _command
                .Connection = _connection
                .CommandText = "[Order].[sp_GetOrderDetailed]"
                .CommandType = Data.CommandType.StoredProcedure
                .Parameters.Clear()

                ' OrderID goes in as a parameter exactly as it arrives in the request. Its type is
                ' left for SQL Server to convert.
                .Parameters.AddWithValue("@OrderID", Request("OrderID"))
                Dim _reader As SqlDataReader
                _reader = .ExecuteReader()


                ' The result of Read is not checked. If the procedure returns no row, the first
                ' field access throws, and the Catch below shows the message in lblError.
                _reader.Read()
                lblOrderStatus.Text = "(" & HtmlText(_reader("StatusName")) & ")"
                ' The label text is assembled as HTML. Each database value passes through
                ' HtmlText, so only the markup written here reaches the page unencoded.
                With lblShipping
                    .Text = "<b>" & Resources.Resource.Admin_ViewOrder_Name & "</b>&nbsp;" & HtmlText(_reader("ShippingName"))
                    .Text += "<br />"
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Country & "</b>&nbsp;" & HtmlText(_reader("ShippingCountry")) & "<br />"
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_City & "</b>&nbsp;" & HtmlText(_reader("ShippingCity")) & "<br />"
                    ' The optional fields (zone, zip, telephone, fax) add a line only when they
                    ' are not DBNull. Zone and zip are trimmed before encoding.
                    If _reader("ShippingZone") IsNot DBNull.Value Then
                        .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Zone & "</b>&nbsp;" & HtmlText(CType(_reader("ShippingZone"), String).Trim) & "<br />"
                    End If
                    If _reader("ShippingZip") IsNot DBNull.Value Then
                        .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Zip & "</b>&nbsp;" & HtmlText(CType(_reader("ShippingZip"), String).Trim) & "<br />"
                    End If
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Address & "</b>&nbsp;" & HtmlText(_reader("ShippingAddress")) & "<br />"
                    If _reader("ShippingTelephone") IsNot DBNull.Value Then
                        .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Telephone & "</b>&nbsp;" & HtmlText(_reader("ShippingTelephone")) & "<br />"
                    End If
                    If _reader("ShippingFax") IsNot DBNull.Value Then
                        .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Fax & "</b>&nbsp;" & HtmlText(_reader("ShippingFax")) & "<br />"
                    End If
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Email & "</b>&nbsp;" & HtmlText(_reader("ShippingEmail"))
                End With

                ' The billing block repeats the shipping layout field for field, using the Billing
                ' columns.
                With lblBilling
                    .Text = "<b>" & Resources.Resource.Admin_ViewOrder_Name & "</b>&nbsp;" & HtmlText(_reader("BillingName"))
                    .Text += "<br />"
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Country & "</b>&nbsp;" & HtmlText(_reader("BillingCountry")) & "<br />"
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_City & "</b>&nbsp;" & HtmlText(_reader("BillingCity")) & "<br />"
                    If _reader("BillingZone") IsNot DBNull.Value Then
                        .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Zone & "</b>&nbsp;" & HtmlText(CType(_reader("BillingZone"), String).Trim) & "<br />"
                    End If
                    If _reader("BillingZip") IsNot DBNull.Value Then
                        .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Zip & "</b>&nbsp;" & HtmlText(CType(_reader("BillingZip"), String).Trim) & "<br />"
                    End If
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Address & "</b>&nbsp;" & HtmlText(_reader("BillingAddress")) & "<br />"
                    If _reader("BillingTelephone") IsNot DBNull.Value Then
                        .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Telephone & "</b>&nbsp;" & HtmlText(_reader("BillingTelephone")) & "<br />"
                    End If
                    If _reader("BillingFax") IsNot DBNull.Value Then
                        .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Fax & "</b>&nbsp;" & HtmlText(_reader("BillingFax")) & "<br />"
                    End If
                    .Text &= "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;<b>" & Resources.Resource.Admin_ViewOrder_Email & "</b>&nbsp;" & HtmlText(_reader("BillingEmail"))
                End With
                ' The billing email is kept in ViewState so that btnChangeStatus_Click can address
                ' the notification on the postback without querying the order again.
                ViewState.Add("Email", _reader("BillingEmail"))
                lblShippingMethod.Text = "<b>" & HtmlText(_reader("ShippingMethod")) & "</b>"
                lblPaymentType.Text = "<b>" & HtmlText(_reader("PaymentType")) & "</b>"
                ' Stored amounts are divided by CurrencyValue to get the order currency, then
                ' rounded to two places. For example, Sum 150 and CurrencyValue 1.5 give 100.00.
                Dim _OrderPrice As Decimal = Math.Round(_reader("Sum") / _reader("CurrencyValue"), 2)
                ' OrderDiscount is a percentage of Sum, converted in the same way. With Sum 150, a
                ' discount of 10 and CurrencyValue 1.5, this gives (150 / 100 * 10) / 1.5 = 10.00.
                Dim _OrderDiscount As Decimal = Math.Round(((_reader("Sum") / 100) * _reader("OrderDiscount")) / _reader("CurrencyValue"), 2)
                Dim _shipping As Decimal = Math.Round(CDec(_reader("ShippingCost")) / _reader("CurrencyValue"), 2)

                ' The "##,##0.00" format always shows two decimals and group separators, for
                ' example 1234.5 becomes 1,234.50. The separator characters follow the current
                ' culture.
                lblTotalOrderPrice.Text = Format(_OrderPrice, "##,##0.00") & " " & _reader("CurrencyCode")
                lblOrderDiscount.Text = "-" & Format(_OrderDiscount, "##,##0.00") & " " & _reader("CurrencyCode") & " (" & _reader("OrderDiscount") & "%)"
                lblShippingPrice.Text = "+" & Format(_shipping, "##,##0.00") & " " & _reader("CurrencyCode")
                ' The total is built from the already rounded parts. Continuing the example with
                ' ShippingCost 30, that is 100.00 - 10.00 + 20.00 = 110.00.
                lblTotalPrice.Text = Format(Math.Round(_OrderPrice - _OrderDiscount + _shipping, 2), "##,##0.00") & " " & _reader("CurrencyCode")


                ' DBNull is detected here by its type name. With no comment, the label is hidden.
                If _reader("CustomerComment").GetType().Name = "DBNull" Then
                    lblUserComments.Visible = False
                Else
                    lblUserComments.Text = Resources.Resource.Admin_ViewOrder_UserComments & " <br />&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & HtmlText(_reader("CustomerComment"))
                    lblUserComments.Visible = True
                End If

                _reader.Close()
            End With
            _connection.Close()
        Catch ex As Exception
            lblError.Text = HtmlText(ex.Message) + " at Page_Load"
            lblError.Visible = True
        Finally
            ' Close runs here again after the normal Close in the Try. A second Close on an
            ' already closed SqlConnection does not throw, so this covers both the success path
            ' and the exception path.
            _connection.Close()
        End Try

        ' The item list is bound outside the Try. Errors from GetOrderItems are therefore not
        ' caught by this handler.
        Me.DataListOrderItems.DataSource = SQLData.GetOrderItems(Request("OrderID"))
        DataListOrderItems.DataBind()
    End Sub

    Protected Sub btnChangeStatus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangeStatus.Click

        Try
            lblInfo.Text = ""
            ' In demo mode the change is refused unless debug is also on.
            If Session("isDemoMode") = True And Session("isDebug") = False Then
                lblError.Text = Resources.Resource.Admin_ViewOrder_FuncNotAvailable
                lblError.Visible = True
                Return
            End If

            ' The status is written first. A non-numeric OrderID makes CInt throw, and the Catch
            ' at the end reports it. If the mail step fails afterwards, the new status is already
            ' saved.
            Call SQLData.ChangeOrderStatus(CInt(Request("OrderID").Trim()), CInt(cboOrderStatus.SelectedValue))
            If chkSendConfirmation.Checked Then
                Dim _mail As New clsMailParam_OnChangeOrderStatus
                With _mail
                    .OrderID = Request("OrderID")
                    .OrderStatus = cboOrderStatus.SelectedItem.Text
                End With

                ' The mail body is built by SendMail.BuildMail from the order id and the selected
                ' status text.
                Dim _MailBody As String = SendMail.BuildMail(_mail)
                If Session("isDebug") = True Then
                    ' In debug mode, the recipient and body are shown in a message box instead of
                    ' being sent.
                    MsgBox(Resources.Resource.Admin_ViewOrder_Whom & ViewState("Email") & vbCr & Resources.Resource.Admin_ViewOrder_Text & _MailBody)
                Else
                    ' The SMTP server, credentials and sender come from session values, and the
                    ' recipient from ViewState.
                    SendMail.SendMail(ViewState("Email"), Resources.Resource.Admin_ViewOrder_OrderhasbeenChanged, _MailBody, True, Session("supportSMTPServer"), Session("supportLogin"), Session("supportPassword"), Session("supportEmail"))
                End If

            End If

            ' Page_Load already ran for this postback and showed the old status. The label is
            ' overwritten here with the newly chosen one.
            lblOrderStatus.Text = "(" & cboOrderStatus.SelectedItem.Text & ")"
            lblInfo.Text = String.Format(Resources.Resource.Admin_ViewOrder_StausChanged & " '{0}'. // {1}", cboOrderStatus.SelectedItem.Text, Now.ToString())
            If chkSendConfirmation.Checked Then
                lblInfo.Text &= String.Format("<br/> " & Resources.Resource.Admin_ViewOrder_ToEmail & " '{0}' " & Resources.Resource.Admin_ViewOrder_NotifySent & "", HtmlText(ViewState("Email")))
            End If

        Catch ex As Exception
            lblError.Text = ex.Message + " at btnChangeStatus"
        End Try
    End Sub

    ''' <summary>
    ''' Convert.ToString returns an empty string for Nothing and DBNull, so missing fields render as
    ''' blank text. Everything else is HTML-encoded before it reaches a label.
    ''' </summary>
    Private Function HtmlText(ByVal value As Object) As String
        Return Server.HtmlEncode(Convert.ToString(value))
    End Function
End Class
