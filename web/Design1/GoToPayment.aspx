<%@ Page Language="C#" AutoEventWireup="false" Inherits="GoToPayment, 004_part" MasterPageFile="~/Design1/MasterPage.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h2><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_GoToPayment_DrawUpOrder %>" /></h2>
  <p><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_GoToPayment_Thanks %>" /></p>
  <asp:Panel ID="pnlPaymentFunctionality" runat="server">
    <asp:Button ID="btnPay" runat="server" OnClientClick="document.forms['pay'].submit(); return false;" />
    <asp:Button ID="btnPaymentFunctionality" runat="server" Visible="false" />
  </asp:Panel>
</asp:Content>
