<%@ Page Language="C#" AutoEventWireup="false" Inherits="OrderConfirmation, 004_part" MasterPageFile="~/Design1/MasterPage.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h2><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_DrawUpOrder %>" /></h2>
  <asp:Label ID="lblInfo" runat="server" Visible="false" ForeColor="Red" />
  <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="1">
    <asp:View ID="ViewAuthorizationCheck" runat="server">
      <p><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_YouNeedReg %>" /></p>
      <p><a href="Registration.aspx"><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_Reg %>" /></a></p>
    </asp:View>
    <asp:View ID="ViewShippingAddress" runat="server">
      <h3><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_DeliveryAddress %>" /></h3>
      <asp:Panel ID="pnlNoDeliveryAddress" runat="server" Visible="false">
        <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_NoContact %>" />
        <a href="MyAccount.aspx?View=addressbook&amp;k=lnkcart"><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_EditAddressBook %>" /></a>
      </asp:Panel>
      <asp:RadioButtonList ID="CustomerContacts" runat="server" />
      <asp:Button ID="btnNextToShippingMethod" runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_Forward %>" />
      <asp:Button ID="btnGoToConfirm1" runat="server" Visible="false" OnClick="btnGoToConfirm1_Click" Text="<%$ Resources:Resource, Client_OrderConfirmation_Confirmation %>" />
    </asp:View>
    <asp:View ID="ViewShippingMethod" runat="server">
      <h3><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_DeliveryMethod %>" /></h3>
      <asp:RadioButtonList ID="ShippingMethod" runat="server" />
      <asp:Button ID="btnBackToContact" runat="server" OnClick="btnBackToContact_Click" Text="<%$ Resources:Resource, Client_OrderConfirmation_Back %>" />
      <asp:Button ID="btnNextToPaymentType" runat="server" OnClick="btnNextToPaymentType_Click" Text="<%$ Resources:Resource, Client_OrderConfirmation_Forward %>" />
      <asp:Button ID="btnGoToConfirm2" runat="server" Visible="false" OnClick="btnGoToConfirm2_Click" Text="<%$ Resources:Resource, Client_OrderConfirmation_Confirmation %>" />
    </asp:View>
    <asp:View ID="ViewPaymentType" runat="server">
      <h3><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_PayMethod %>" /></h3>
      <asp:RadioButtonList ID="PaymentType" runat="server" />
      <asp:Button ID="btnBackToShippingMethod" runat="server" OnClick="btnBackToShippingMethod_Click" Text="<%$ Resources:Resource, Client_OrderConfirmation_Back %>" />
      <asp:Button ID="btnNextToConfirmation" runat="server" OnClick="btnGoToConfirm3_Click" Text="<%$ Resources:Resource, Client_OrderConfirmation_Forward %>" />
      <asp:Button ID="btnGoToConfirm3" runat="server" Visible="false" OnClick="btnGoToConfirm3_Click" Text="<%$ Resources:Resource, Client_OrderConfirmation_Confirmation %>" />
    </asp:View>
    <asp:View ID="ViewConfirmation" runat="server">
      <h3><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_Confirmation %>" /></h3>
      <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_Payer %>" />:</b> <asp:Label ID="lblBillingName" runat="server" /><br />
      <asp:Label ID="lblBillingInfo" runat="server" />
      <asp:LinkButton ID="llbChangeBillingAddess" runat="server" OnClick="llbChangeBillingAddess_Click" Text="<%$ Resources:Resource, Client_OrderConfirmation_Change %>" /><br />
      <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_DeliveryAddress %>" />:</b> <asp:Label ID="lblShippingName" runat="server" /><br />
      <asp:Label ID="lblShippingInfo" runat="server" />
      <asp:LinkButton ID="llbChangeShippingInfo" runat="server" OnClick="llbChangeShippingInfo_Click" Text="<%$ Resources:Resource, Client_OrderConfirmation_Change %>" /><br />
      <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_DeliveryMethod %>" />:</b> <asp:Label ID="lblShippingMethod" runat="server" />
      <asp:LinkButton ID="llbChangeShippingMethod" runat="server" OnClick="llbChangeShippingMethod_Click" Text="<%$ Resources:Resource, Client_OrderConfirmation_Change %>" /><br />
      <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_PayMethod %>" />:</b> <asp:Label ID="lblPaymentType" runat="server" />
      <asp:LinkButton ID="llbChangePaymentType" runat="server" OnClick="llbChangePaymentType_Click" Text="<%$ Resources:Resource, Client_OrderConfirmation_Change %>" /><br />
      <h4><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_OrderContent %>" /></h4>
      <asp:DataList ID="DataListBasket" runat="server" Width="100%">
        <ItemTemplate><%# Eval("ProductName") %> | <%# Eval("Amount") %> | <span class="price"><%# Eval("Price", "{0:##,##0.00}") %></span></ItemTemplate>
      </asp:DataList>
      <asp:Panel ID="pnlSummary" runat="server">
        <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_OrderCost %>" />: <asp:Label ID="lblTotalOrderPrice" runat="server" /><br />
        <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_Discount %>" />: <asp:Label ID="lblOrderDiscount" runat="server" /><br />
        <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_DeliveryCost %>" />: <asp:Label ID="lblShippingPrice" runat="server" /><br />
        <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_Total %>" />: <asp:Label ID="lblTotalPrice" runat="server" /></b>
      </asp:Panel>
      <asp:Panel ID="pnlInfoForBill2" runat="server" Visible="false">
        <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_OrganizationName %>" />: <asp:TextBox ID="txtCompnayName" runat="server" /><br />
        <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_INN %>" />: <asp:TextBox ID="txtINN" runat="server" />
      </asp:Panel>
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_Comment %>" />:<br />
      <asp:TextBox ID="txtComments" runat="server" TextMode="MultiLine" Rows="4" Columns="60" /><br />
      <asp:Button ID="btnBackToPaymentType" runat="server" OnClick="btnBackToPaymentType_Click" Text="<%$ Resources:Resource, Client_OrderConfirmation_Back %>" />
      <asp:Button ID="btnConfirm" runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_DrawUp %>" />
    </asp:View>
    <asp:View ID="ViewThankYou" runat="server">
      <p><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_ManagerhvGotOrder %>" /></p>
      <asp:Panel ID="pnlPaymentFunctionality" runat="server">
        <asp:Button ID="btnPaymentFunctionality" runat="server" OnClientClick="location.href='GoToPayment.aspx'; return false;" Text="<%$ Resources:Resource, Client_OrderConfirmation_PayOrder %>" />
        <a href="Bill.aspx" target="_blank"><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_PrintLuggage %>" /></a>
        <a href="Bill2.aspx" target="_blank"><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_PrintBill %>" /></a>
      </asp:Panel>
      <a href="default.aspx"><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_GotoMain %>" /></a>
    </asp:View>
    <asp:View ID="ViewBayer" runat="server">
      <h3><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_OrderConfirmation_Payer %>" /></h3>
      <asp:LinkButton ID="llbEditAddressBook2" runat="server" OnClientClick="location.href='MyAccount.aspx?View=addressbook&amp;k=lnkcart'; return false;" Text="<%$ Resources:Resource, Client_OrderConfirmation_EditAddressBook %>" />
      <asp:RadioButtonList ID="CustomerContactsBayers" runat="server" />
      <asp:Button ID="btnGoToConfirm4" runat="server" OnClick="btnGoToConfirm4_Click" Text="<%$ Resources:Resource, Client_OrderConfirmation_Confirmation %>" />
    </asp:View>
  </asp:MultiView>
  <div id="dvTracePanel" runat="server" visible="false">
    <asp:TextBox ID="txtDegubInfo" runat="server" TextMode="MultiLine" Rows="10" Columns="100" />
  </div>
</asp:Content>
