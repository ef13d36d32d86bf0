<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_Default, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_Default_Welcome %>" /></h1>
  <p><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_Default_UseMenu %>" /></p>
  <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />

  <h2><asp:Label ID="lblHeadOrders" runat="server" Text="<%$ Resources:Resource, Admin_Default_OrdersStatistic %>" /></h2>
  <table>
    <tr><td><asp:HyperLink ID="HyperLink8" runat="server" NavigateUrl="ordersearch.aspx" Text="<%$ Resources:Resource, Admin_Default_NewOrders %>" /></td>
      <td><asp:Label ID="lblNewOrdersCOUNT" runat="server" /></td><td><asp:Label ID="lblNewOrdersSum" runat="server" /></td></tr>
    <tr><th><asp:Localize ID="Localize2" runat="server" Text="<%$ Resources:Resource, Admin_Default_Orders %>" /></th>
      <th><asp:Localize ID="Localize1" runat="server" Text="<%$ Resources:Resource, Admin_Default_Count %>" /></th><th></th></tr>
    <tr><td><asp:Label ID="Label12" runat="server" Text="<%$ Resources:Resource, Admin_Default_Today %>" /></td>
      <td><asp:Label ID="lblTodayOrderCOUNT" runat="server" /></td><td><asp:Label ID="lblSUMTodayOrders" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label8" runat="server" Text="<%$ Resources:Resource, Admin_Default_Yesterday %>" /><asp:Label ID="Label15" runat="server" /></td>
      <td><asp:Label ID="lblLastDayOrdersCOUNT" runat="server" /></td><td><asp:Label ID="lblSUMLastDayOrders" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label9" runat="server" Text="<%$ Resources:Resource, Admin_Default_ThisMonth %>" /><asp:Label ID="Label18" runat="server" /></td>
      <td><asp:Label ID="lblLastMonthOrderCOUNT" runat="server" /></td><td><asp:Label ID="lblSUMLastMonthOrders" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label10" runat="server" Text="<%$ Resources:Resource, Admin_Default_AllTime %>" /><asp:Label ID="Label21" runat="server" /></td>
      <td><asp:Label ID="lblAllOrdersCOUNT" runat="server" /></td><td><asp:Label ID="lblSUMAllOrders" runat="server" /></td></tr>
  </table>

  <h2><asp:Label ID="lblHeadCommonInfo" runat="server" Text="<%$ Resources:Resource, Admin_Default_CommonInf %>" /></h2>
  <table>
    <tr><td><asp:Label ID="Label24" runat="server" Text="<%$ Resources:Resource, Admin_Default_ShopName %>" /></td><td><asp:Label ID="lblShopName" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label26" runat="server" Text="URL" /></td><td><asp:Label ID="lblShopURL" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label28" runat="server" /><asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="default3.aspx" Text="<%$ Resources:Resource, Admin_Default_PayMethod %>" /></td><td><asp:Label ID="lblPaymentMethodCount" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label29" runat="server" /><asp:HyperLink ID="HyperLink3" runat="server" NavigateUrl="shippingmethod.aspx" Text="<%$ Resources:Resource, Admin_Default_DeliveryMethod %>" /></td><td><asp:Label ID="lblShippingMethodCount" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label30" runat="server" /><asp:HyperLink ID="HyperLink2" runat="server" NavigateUrl="Currencies.aspx" Text="<%$ Resources:Resource, Admin_Default_CurrencyTypes %>" /></td><td><asp:Label ID="lblCurrencyCount" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label31" runat="server" /><asp:HyperLink ID="HyperLink4" runat="server" NavigateUrl="AuxPage.aspx" Text="<%$ Resources:Resource, Admin_Default_InfPages %>" /></td><td><asp:Label ID="lblAuxPageCount" runat="server" /></td></tr>
  </table>

  <h2><asp:Label ID="lblHeadCustomers" runat="server" Text="<%$ Resources:Resource, Admin_Default_Buyers %>" /></h2>
  <table>
    <tr><td><asp:Label ID="Label37" runat="server" /><asp:HyperLink ID="HyperLink7" runat="server" NavigateUrl="CustomerSelect.aspx" Text="<%$ Resources:Resource, Admin_Default_RegUsers %>" /></td><td><asp:Label ID="lblRegUserCOUNT" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label39" runat="server" /><asp:HyperLink ID="HyperLink5" runat="server" NavigateUrl="subscription.aspx" Text="<%$ Resources:Resource, Admin_Default_NewsSubscribers %>" /></td><td><asp:Label ID="lblSubscribeUserCOUNT" runat="server" /></td></tr>
  </table>

  <h2><asp:Label ID="lblHeadProduct" runat="server" Text="<%$ Resources:Resource, Admin_Default_Products %>" /></h2>
  <table>
    <tr><td><asp:Label ID="Label45" runat="server" Text="<%$ Resources:Resource, Admin_Default_ProductCount %>" /></td><td><asp:Label ID="lblCommonProductsCOUNT" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label47" runat="server" Text="<%$ Resources:Resource, Admin_Default_ProductsForSale %>" /></td><td><asp:Label ID="lblCommonEnableProductCOUNT" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label49" runat="server" Text="<%$ Resources:Resource, Admin_Default_CategoryCount %>" /></td><td><asp:Label ID="lblProductCategoryCOUNT" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label51" runat="server" Text="<%$ Resources:Resource, Admin_Default_CommentCount %>" /></td><td><asp:Label ID="lblProductPostCOUNT" runat="server" /></td></tr>
  </table>
</asp:Content>
