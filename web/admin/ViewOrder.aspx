<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_ViewOrder, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <asp:HyperLink ID="HyperLinkBack" runat="server" NavigateUrl="ordersearch.aspx" Text="<%$ Resources:Resource, Client_MyAccount_Back %>" />
  <h1><asp:Label ID="lblOrderID" runat="server" /> <asp:Label ID="lblOrderStatus" runat="server" /></h1>
  <table width="100%">
    <tr>
      <td valign="top" width="50%"><h3><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Payer %>" /></h3>
        <asp:Label ID="lblBilling" runat="server" /></td>
      <td valign="top" width="50%"><h3><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_DeliveryAddress %>" /></h3>
        <asp:Label ID="lblShipping" runat="server" /></td>
    </tr>
  </table>
  <p><asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_DeliveryMethod %>" />: <asp:Label ID="lblShippingMethod" runat="server" /><br />
    <asp:Label ID="Label4" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_PayMethod %>" />: <asp:Label ID="lblPaymentType" runat="server" /></p>
  <h3><asp:Label ID="Label5" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_OrderContent %>" /></h3>
  <asp:DataList ID="DataListOrderItems" runat="server" Width="100%">
    <ItemTemplate>
      <table width="100%" style="table-layout: fixed"><tr>
        <td width="60%"><%# Server.HtmlEncode(Convert.ToString(Eval("Name"))) %></td>
        <td width="10%"><%# Eval("Amount") %></td>
        <td width="30%"><%# String.Format("{0:##,##0.00}", Math.Round(Convert.ToDecimal(Eval("Price")) / Convert.ToDecimal(Eval("CurrencyValue")), 2)) %> <%# Eval("CurrencyCode") %></td>
      </tr></table>
    </ItemTemplate>
  </asp:DataList>
  <asp:Panel ID="pnlSummary" runat="server">
    <asp:Label ID="Label8" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_OrderCost %>" />: <asp:Label ID="lblTotalOrderPrice" runat="server" /><br />
    <asp:Label ID="Label9" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Discount %>" />: <asp:Label ID="lblOrderDiscount" runat="server" /><br />
    <asp:Label ID="Label10" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_DeliveryCost %>" />: <asp:Label ID="lblShippingPrice" runat="server" /><br />
    <b><asp:Label ID="Label11" runat="server" Text="<%$ Resources:Resource, Client_MyAccount_Total %>" />: <asp:Label ID="lblTotalPrice" runat="server" /></b>
  </asp:Panel>
  <p><asp:Label ID="lblUserComments" runat="server" Visible="false" /></p>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p><asp:Label ID="Label12" runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_Status %>" />:
        <asp:DropDownList ID="cboOrderStatus" runat="server" DataSourceID="SqlDataSource1" DataTextField="StatusName" DataValueField="OrderStatusID" />
        <asp:CheckBox ID="chkSendConfirmation" runat="server" Checked="true" Text="Notify the customer by e-mail" />
        <asp:Button ID="btnChangeStatus" runat="server" Text="Change status" /></p>
      <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [OrderStatusID], [StatusName] FROM [Order].[OrderStatus] ORDER BY [OrderStatusID]" />
      <asp:Label ID="lblInfo" runat="server" ForeColor="Green" />
      <asp:Label ID="lblError" runat="server" ForeColor="Red" />
    </ContentTemplate>
  </asp:UpdatePanel>
</asp:Content>
