<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_ViewCustomer, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblHead" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Header %>" />: <asp:Label ID="lblCustomerName" runat="server" /></h1>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p><asp:Label ID="Label3" runat="server" Text="[ " />
        <asp:LinkButton ID="llbCommonInformation" runat="server" CausesValidation="false" OnClick="llbCommonInformation_Click" Text="<%$ Resources:Resource, Admin_ViewCustomer_CommonInfo %>" />
        <asp:Label ID="Label4" runat="server" Text=" | " />
        <asp:LinkButton ID="llbAddressBook" runat="server" CausesValidation="false" OnClick="llbAddressBook_Click" Text="<%$ Resources:Resource, Admin_ViewCustomer_AddressBook %>" />
        <asp:Label ID="Label5" runat="server" Text=" | " />
        <asp:LinkButton ID="llbOrderHistory" runat="server" CausesValidation="false" OnClick="llbOrderHistory_Click" Text="<%$ Resources:Resource, Admin_ViewCustomer_ItemName %>" />
        <asp:Label ID="Label6" runat="server" Text=" ]" /></p>
      <asp:Label ID="lblMessage" runat="server" ForeColor="Green" Visible="false" />
      <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
      <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="0">
        <asp:View ID="ViewCommonInformation" runat="server">
          <table>
            <tr><td><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Login %>" /></td>
              <td><asp:Label ID="lblLogin" runat="server" />
                [ <asp:LinkButton ID="llbChangePassword" runat="server" CausesValidation="false" OnClick="llbChangePassword_Click" Text="<%$ Resources:Resource, Admin_ViewCustomer_ChangePassword %>" /> ]</td></tr>
            <tr><td><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_RegistrationDate %>" /></td>
              <td><asp:Label ID="lblRegistrationDate" runat="server" /></td></tr>
            <tr><td><asp:Label ID="Label8" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_LastName %>" /></td>
              <td><asp:TextBox ID="txtLastName" runat="server" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator4" runat="server" ControlToValidate="txtLastName" ValidationGroup="Common" Display="Dynamic" Text="*" /></td></tr>
            <tr><td><asp:Label ID="Label9" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Name %>" /></td>
              <td><asp:TextBox ID="txtFirstName" runat="server" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator5" runat="server" ControlToValidate="txtFirstName" ValidationGroup="Common" Display="Dynamic" Text="*" /></td></tr>
            <tr><td><asp:Label ID="Label10" runat="server" Text="WWW" /></td>
              <td><asp:TextBox ID="txtWWW" runat="server" /></td></tr>
            <tr><td><asp:Label ID="Label11" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Email %>" /></td>
              <td><asp:TextBox ID="txtEmail" runat="server" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator6" runat="server" ControlToValidate="txtEmail" ValidationGroup="Common" Display="Dynamic" Text="*" />
                <asp:RegularExpressionValidator ID="RegularExpressionValidator2" runat="server" ControlToValidate="txtEmail" ValidationGroup="Common" Display="Dynamic"
                  ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" Text="<%$ Resources:Resource, Admin_ViewCustomer_NotValidEmail %>" /></td></tr>
            <tr><td><asp:Label ID="Label12" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Subscribed4News %>" /></td>
              <td><asp:CheckBox ID="chkSubscribed4News" runat="server" /></td></tr>
          </table>
          <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
            SelectCommand="SELECT [CustomerGroupID], [GroupName] FROM [Customers].[CustomerGroup] ORDER BY [CustomerGroupID]" />
          <asp:Button ID="btnChangeCommonInfo" runat="server" ValidationGroup="Common" Text="<%$ Resources:Resource, Admin_ViewCustomer_Edit %>" />
        </asp:View>
        <asp:View ID="ViewAddressBook" runat="server">
          <asp:RadioButtonList ID="CustomerContacts" runat="server" />
          <asp:Button ID="btnAddNewContact" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_ViewCustomer_Add %>" />
          <asp:Button ID="btnDeleteContact" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_Delete %>" />
          <asp:Button ID="btnEditContact" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_ViewCustomer_Edit %>" />
          <asp:Button ID="btnSetContactAsDefault" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_ViewCustomer_MakeDefault %>" />
        </asp:View>
        <asp:View ID="ViewOrderHistory" runat="server">
          <p><asp:Localize ID="Localize1" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_ByID %>" />
            <asp:TextBox ID="txtOrderID" runat="server" Width="80px" />
            <asp:Button ID="btnSearchByID" runat="server" CausesValidation="false" OnClick="btnSearchByID_Click" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_btnSearch %>" />
            <asp:Label ID="lblEmpty" runat="server" ForeColor="Red" Visible="false" Text="*" /></p>
          <p><asp:Label ID="Label14" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_ByStatus %>" />
            <asp:CheckBoxList ID="CheckBoxList1" runat="server" DataSourceID="SqlDataSource1" DataTextField="StatusName" DataValueField="OrderStatusID" RepeatDirection="Horizontal" RepeatLayout="Flow" />
            <asp:Button ID="btnSearchByStatus" runat="server" CausesValidation="false" OnClick="btnSearchByStatus_Click" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_btnSearch %>" /></p>
          <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
            SelectCommand="SELECT [OrderStatusID], [StatusName] FROM [Order].[OrderStatus] ORDER BY [OrderStatusID]" />
          <div id="dvDataListNoRecords" runat="server" visible="false">-</div>
          <asp:DataList ID="DataListOrderHistory" runat="server" Width="100%">
            <HeaderTemplate>
              <table width="100%" style="table-layout: fixed"><tr>
                <th width="14%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_OrderNum %>" /></th>
                <th width="22%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_OrderDate %>" /></th>
                <th width="16%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_Sum %>" /></th>
                <th width="16%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_Status %>" /></th>
                <th width="16%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ShippingMethod %>" /></th>
                <th width="16%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_PaymentType %>" /></th>
              </tr></table>
            </HeaderTemplate>
            <ItemTemplate>
              <table width="100%" style="table-layout: fixed"><tr>
                <td width="14%"><asp:LinkButton ID="lnkOrder" runat="server" CausesValidation="false" CommandName="ShowOrderDetails" CommandArgument='<%# Eval("OrderID") %>' Text='<%# Eval("OrderID") %>' /></td>
                <td width="22%"><%# Eval("OrderDate") %></td>
                <td width="16%"><%# Eval("Sum", "{0:##,##0.00}") %></td>
                <td width="16%"><%# Server.HtmlEncode(Convert.ToString(Eval("StatusName"))) %></td>
                <td width="16%"><%# Server.HtmlEncode(Convert.ToString(Eval("ShippingMethod"))) %></td>
                <td width="16%"><%# Server.HtmlEncode(Convert.ToString(Eval("PaymentType"))) %></td>
              </tr></table>
            </ItemTemplate>
          </asp:DataList>
          <asp:Panel ID="PanelPading" runat="server">
            <asp:Label ID="lblStatus" runat="server" /><br />
            <a id="hrefFirst" runat="server" onserverclick="ShowFirst">&lt;&lt;</a>
            <a id="hrefPrevious" runat="server" onserverclick="ShowPrevious">&lt;</a>
            <a id="hrefNext" runat="server" onserverclick="ShowNext">&gt;</a>
            <a id="hrefLast" runat="server" onserverclick="ShowLast">&gt;&gt;</a>
            &nbsp; <asp:Localize ID="Localize2" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Page %>" />:
            <asp:TextBox ID="txtGoToPage" runat="server" Width="40px" />
            <asp:Button ID="btnGoToPage" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderSearch_Go %>" />
            <asp:Label ID="lblPageNoFound" runat="server" ForeColor="Red" Visible="false" Text="*" />
            <asp:Label ID="intCurrIndex" runat="server" Visible="false" />
            <asp:Label ID="intPageSize" runat="server" Visible="false" />
            <asp:Label ID="intRecordCount" runat="server" Visible="false" />
          </asp:Panel>
        </asp:View>
        <asp:View ID="ViewChangePassword" runat="server">
          <asp:Label ID="lblMessageChangePassword" runat="server" Visible="false" /><br />
          <table>
            <tr><td><asp:Label ID="Label15" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_NewPassword %>" /></td>
              <td><asp:TextBox ID="txtNewPassword" runat="server" TextMode="Password" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtNewPassword" ValidationGroup="Password" Display="Dynamic" Text="*" /></td></tr>
            <tr><td><asp:Label ID="Label16" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_NewPasswordConfirm %>" /></td>
              <td><asp:TextBox ID="txtNewPasswordConfirm" runat="server" TextMode="Password" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator7" runat="server" ControlToValidate="txtNewPasswordConfirm" ValidationGroup="Password" Display="Dynamic" Text="*" /></td></tr>
          </table>
          <asp:Button ID="btnChangePassword" runat="server" ValidationGroup="Password" Text="<%$ Resources:Resource, Admin_ViewCustomer_ChangePassword %>" />
        </asp:View>
        <asp:View ID="ViewAddEditContact" runat="server">
          <asp:Label ID="lblAddressBookMessage" runat="server" Visible="false" />
          <table>
            <tr><td><asp:Label ID="Label17" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactPerson %>" /></td>
              <td><asp:TextBox ID="txtContactName" runat="server" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator14" runat="server" ControlToValidate="txtContactName" ValidationGroup="Contact" Display="Dynamic" Text="*" /></td></tr>
            <tr><td><asp:Label ID="Label18" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactCountry %>" /></td>
              <td><asp:DropDownList ID="cboCountry" runat="server" DataSourceID="SqlDataSource3" DataTextField="CountryName" DataValueField="CountryName" />
                <asp:SqlDataSource ID="SqlDataSource3" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
                  SelectCommand="SELECT [CountryName] FROM [Customers].[Country] ORDER BY [CountryName]" /></td></tr>
            <tr><td><asp:Label ID="Label19" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactCity %>" /></td>
              <td><asp:TextBox ID="txtContactCity" runat="server" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator8" runat="server" ControlToValidate="txtContactCity" ValidationGroup="Contact" Display="Dynamic" Text="*" /></td></tr>
            <tr><td><asp:Label ID="Label20" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactZone %>" /></td>
              <td><asp:TextBox ID="txtContactZone" runat="server" /></td></tr>
            <tr><td><asp:Label ID="Label21" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactAddress %>" /></td>
              <td><asp:TextBox ID="txtContactAddress" runat="server" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtContactAddress" ValidationGroup="Contact" Display="Dynamic" Text="*" /></td></tr>
            <tr><td><asp:Label ID="Label22" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactZip %>" /></td>
              <td><asp:TextBox ID="txtContactZip" runat="server" /></td></tr>
            <tr><td><asp:Label ID="Label23" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactPhone %>" /></td>
              <td><asp:TextBox ID="txtContactPhone" runat="server" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator12" runat="server" ControlToValidate="txtContactPhone" ValidationGroup="Contact" Display="Dynamic" Text="*" /></td></tr>
            <tr><td><asp:Label ID="Label24" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactFax %>" /></td>
              <td><asp:TextBox ID="txtContactFax" runat="server" /></td></tr>
            <tr><td><asp:Label ID="Label25" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactEmail %>" /></td>
              <td><asp:TextBox ID="txtContactEmail" runat="server" />
                <asp:RequiredFieldValidator ID="RequiredFieldValidator13" runat="server" ControlToValidate="txtContactEmail" ValidationGroup="Contact" Display="Dynamic" Text="*" /></td></tr>
            <tr><td><asp:Label ID="Label26" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ContactICQ %>" /></td>
              <td><asp:TextBox ID="txtContactICQ" runat="server" /></td></tr>
          </table>
          <asp:Button ID="btnAddChangeContact" runat="server" ValidationGroup="Contact" Text="<%$ Resources:Resource, Admin_ViewCustomer_Add %>" />
        </asp:View>
        <asp:View ID="ViewOrderDetails" runat="server">
          <h3><asp:Label ID="lblOrderID" runat="server" /> <asp:Label ID="lblOrderStatus" runat="server" /></h3>
          <asp:Label ID="Label27" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Billing %>" />: <asp:Label ID="lblBilling" runat="server" /><br />
          <asp:Label ID="Label28" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Shipping %>" />: <asp:Label ID="lblShipping" runat="server" /><br />
          <asp:Label ID="Label29" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_ShippingMethod %>" />: <asp:Label ID="lblShippingMethod" runat="server" /><br />
          <asp:Label ID="Label30" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_PaymentType %>" />: <asp:Label ID="lblPaymentType" runat="server" /><br />
          <asp:Label ID="Label31" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_OrderItems %>" />
          <asp:DataList ID="DataListOrderItems" runat="server" Width="100%">
            <ItemTemplate><%# Server.HtmlEncode(Convert.ToString(Eval("Name"))) %> | <%# Eval("Amount") %> | <%# Eval("Price", "{0:##,##0.00}") %></ItemTemplate>
          </asp:DataList>
          <asp:Label ID="Label34" runat="server" Text="<%$ Resources:Resource, Admin_ViewCustomer_Sum %>" /> <asp:Label ID="lblTotalPrice" runat="server" /><br />
          <asp:Label ID="lblUserComments" runat="server" Visible="false" />
        </asp:View>
      </asp:MultiView>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
</asp:Content>
