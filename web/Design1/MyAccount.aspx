<%@ Page Language="C#" AutoEventWireup="false" Inherits="MyAccount, 004_part" MasterPageFile="~/Design1/MasterPage.master" %>
<%@ Register Assembly="AjaxControlToolkit" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h2><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_MyAccount %>" /></h2>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p>
        <asp:LinkButton ID="llbCommonInformation" runat="server" OnClick="llbCommonInformation_Click" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_CommonInf %>" /> |
        <asp:LinkButton ID="llbAddressBook" runat="server" OnClick="llbAddressBook_Click" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_AddressBook %>" /> |
        <asp:LinkButton ID="llbOrderHistory" runat="server" OnClick="llbOrderHistory_Click" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_OrderHistory %>" />
      </p>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_ProcessingQuery %>" /></ProgressTemplate>
      </asp:UpdateProgress>
      <asp:Label ID="lblMessage" runat="server" Visible="false" />
      <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="0">
        <asp:View ID="ViewCommonInformation" runat="server">
          <h3><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_UserInf %>" /></h3>
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Login %>" />: <asp:Label ID="lblLogin" runat="server" />
          <asp:LinkButton ID="llbChangePassword" runat="server" OnClick="llbChangePassword_Click" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_ChangePassword %>" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_RegDate %>" />: <asp:Label ID="lblRegistrationDate" runat="server" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Name %>" />: <asp:TextBox ID="txtFirstName" runat="server" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidator6" runat="server" ControlToValidate="txtFirstName" ValidationGroup="Info" Display="Dynamic" Text="*" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Surname %>" />: <asp:TextBox ID="txtLastName" runat="server" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidator9" runat="server" ControlToValidate="txtLastName" ValidationGroup="Info" Display="Dynamic" Text="*" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_ContactInf %>" />: <asp:TextBox ID="txtContacts" runat="server" /><br />
          E-mail: <asp:TextBox ID="txtEmail" runat="server" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidator10" runat="server" ControlToValidate="txtEmail" ValidationGroup="Info" Display="Dynamic" Text="*" />
          <asp:RegularExpressionValidator ID="RegularExpressionValidator2" runat="server" ControlToValidate="txtEmail" ValidationGroup="Info" Display="Dynamic" Text="*" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" /><br />
          <asp:CheckBox ID="chkSubscribed4News" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_NewsSubscribe %>" /><br />
          <asp:Button ID="btnChangeCommonInfo" runat="server" ValidationGroup="Info" Text="<%$ Resources:Resource, Client_MyAccount_Change %>" />
        </asp:View>
        <asp:View ID="ViewAddressBook" runat="server">
          <h3><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_AddressBook %>" /></h3>
          <asp:RadioButtonList ID="CustomerContacts" runat="server" />
          <asp:Button ID="btnAddNewContact" runat="server" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_Add %>" />
          <asp:Button ID="btnDeleteContact" runat="server" OnClick="btnDeleteContact_Click" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_Delete %>" />
          <asp:Button ID="btnEditContact" runat="server" OnClick="btnEditContact_Click" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_Edit %>" />
          <asp:Button ID="btnSetContactAsDefault" runat="server" OnClick="btnSetContactAsDefault_Click" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_Default %>" /><br />
          <a id="aGoShoppingCart" runat="server" visible="false" href="OrderConfirmation.aspx?cmd=step1"><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_ContinueOrder %>" /></a>
        </asp:View>
        <asp:View ID="ViewOrderHistory" runat="server">
          <h3><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_OrderHistory %>" /></h3>
          <asp:DataList ID="DataListOrderHistory" runat="server" OnItemCommand="DataListOrderHistory_ItemCommand" Width="100%">
            <ItemTemplate>
              <asp:LinkButton ID="llbShowOrderDetails" runat="server" CommandName="ShowOrderDetails" CommandArgument='<%# Eval("OrderID") %>' CausesValidation="false"><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_NumOrder %>" /> <%# Eval("OrderID") %></asp:LinkButton>
              <%# Eval("OrderDate") %> | <%# Eval("Status") %> | <%# Eval("ShippingMethod") %> | <%# Eval("PaymentType") %> |
              <span class="sum"><%# Eval("Sum", "{0:##,##0.00}") %></span>
            </ItemTemplate>
          </asp:DataList>
          <asp:Panel ID="pnlTotalOrderSum" runat="server">
            <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_TotalSum %>" />: <asp:Label ID="lblTotalOrdersPrice" runat="server" />
          </asp:Panel>
        </asp:View>
        <asp:View ID="ViewChangePassword" runat="server">
          <h3><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_ChangingPassword %>" /></h3>
          <asp:LinkButton ID="llbBackToCommonInfo" runat="server" OnClick="llbCommonInformation_Click" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_Back %>" /><br />
          <asp:Label ID="lblMessageChangePassword" runat="server" Visible="false" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_OldPassword %>" />: <asp:TextBox ID="txtOldPassword" runat="server" TextMode="Password" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtOldPassword" ValidationGroup="Password" Display="Dynamic" Text="*" />
          <ajaxToolkit:PasswordStrength ID="PasswordStrength3" runat="server" TargetControlID="txtOldPassword" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_NewPassword %>" />: <asp:TextBox ID="txtNewPassword" runat="server" TextMode="Password" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtNewPassword" ValidationGroup="Password" Display="Dynamic" Text="*" />
          <ajaxToolkit:PasswordStrength ID="PasswordStrength1" runat="server" TargetControlID="txtNewPassword" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_NewPasswordAgain %>" />: <asp:TextBox ID="txtNewPasswordConfirm" runat="server" TextMode="Password" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidator7" runat="server" ControlToValidate="txtNewPasswordConfirm" ValidationGroup="Password" Display="Dynamic" Text="*" />
          <ajaxToolkit:PasswordStrength ID="PasswordStrength2" runat="server" TargetControlID="txtNewPasswordConfirm" /><br />
          <asp:Button ID="btnChangePassword" runat="server" OnClick="btnChangePassword_Click" ValidationGroup="Password" Text="<%$ Resources:Resource, Client_MyAccount_ChangePassword1 %>" />
        </asp:View>
        <asp:View ID="ViewAddEditContact" runat="server">
          <asp:LinkButton ID="LinkButton1" runat="server" OnClick="llbAddressBook_Click" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_Back %>" /><br />
          <asp:Label ID="lblAddressBookMessage" runat="server" Visible="false" />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_ContactPerson %>" /> <asp:TextBox ID="txtContactName" runat="server" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidator14" runat="server" ControlToValidate="txtContactName" ValidationGroup="Contact" Display="Dynamic" Text="*" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Country %>" /> <asp:DropDownList ID="cboCountry" runat="server" DataSourceID="SqlDataSource2" DataTextField="CountryName" DataValueField="CountryName" />
          <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>" SelectCommand="SELECT [CountryName] FROM [Customers].[Country] ORDER BY [CountryName]" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_City %>" /> <asp:TextBox ID="txtContactCity" runat="server" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidator8" runat="server" ControlToValidate="txtContactCity" ValidationGroup="Contact" Display="Dynamic" Text="*" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Region %>" /> <asp:TextBox ID="txtContactZone" runat="server" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Address %>" /> <asp:TextBox ID="txtContactAddress" runat="server" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidator11" runat="server" ControlToValidate="txtContactAddress" ValidationGroup="Contact" Display="Dynamic" Text="*" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Postcode %>" /> <asp:TextBox ID="txtContactZip" runat="server" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Phone %>" /> <asp:TextBox ID="txtContactPhone" runat="server" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidatorPhone" runat="server" ControlToValidate="txtContactPhone" ValidationGroup="Contact" Display="Dynamic" Text="*" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Fax %>" /> <asp:TextBox ID="txtContactFax" runat="server" /><br />
          E-mail: <asp:TextBox ID="txtContactEmail" runat="server" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidator13" runat="server" ControlToValidate="txtContactEmail" ValidationGroup="Contact" Display="Dynamic" Text="*" /><br />
          ICQ: <asp:TextBox ID="txtContactICQ" runat="server" /><br />
          <asp:Button ID="btnAddChangeContact" runat="server" ValidationGroup="Contact" Text="<%$ Resources:Resource, Client_MyAccount_Add %>" />
        </asp:View>
        <asp:View ID="ViewOrderDetails" runat="server">
          <asp:LinkButton ID="LinkButton2" runat="server" OnClick="llbOrderHistory_Click" CausesValidation="false" Text="<%$ Resources:Resource, Client_MyAccount_Back %>" />
          <h3><asp:Label ID="lblOrderID" runat="server" /> <asp:Label ID="lblOrderStatus" runat="server" /></h3>
          <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Payer %>" />:</b> <asp:Label ID="lblBillingName" runat="server" /><br /><asp:Label ID="lblBillingInfo" runat="server" /><br />
          <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_DeliveryAddress %>" />:</b> <asp:Label ID="lblShippingName" runat="server" /><br /><asp:Label ID="lblShippingInfo" runat="server" /><br />
          <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_DeliveryMethod %>" />:</b> <asp:Label ID="lblShippingMethod" runat="server" /><br />
          <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_PayMethod %>" />:</b> <asp:Label ID="lblPaymentType" runat="server" /><br />
          <h4><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_OrderContent %>" /></h4>
          <asp:DataList ID="DataListOrderItems" runat="server" Width="100%">
            <ItemTemplate><%# Eval("Name") %> | <%# Eval("Amount") %> | <%# Eval("Price", "{0:##,##0.00}") %></ItemTemplate>
          </asp:DataList>
          <asp:Panel ID="pnlSummary" runat="server">
            <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_OrderCost %>" />: <asp:Label ID="lblTotalOrderPrice" runat="server" /><br />
            <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Discount %>" />: <asp:Label ID="lblOrderDiscount" runat="server" /><br />
            <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_DeliveryCost %>" />: <asp:Label ID="lblShippingPrice" runat="server" /><br />
            <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Total %>" />: <asp:Label ID="lblTotalPrice" runat="server" /></b>
          </asp:Panel>
          <asp:Label ID="lblUserComments" runat="server" Visible="false" />
        </asp:View>
      </asp:MultiView>
    </ContentTemplate>
  </asp:UpdatePanel>
</asp:Content>
