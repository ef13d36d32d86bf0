<%@ Page Language="C#" AutoEventWireup="false" Inherits="Bill, 007_part" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Bill</title></head>
<body>
<form id="form1" runat="server">
  <table border="1" cellspacing="0" cellpadding="4" width="700">
    <tr><td width="180">Notice</td><td>
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_CompanyName %>" />: <asp:Label ID="lblCompanyName" runat="server" /><br />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_INN %>" />: <asp:Label ID="lblINN" runat="server" />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_KPP %>" />: <asp:Label ID="lblKPP" runat="server" /><br />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_CalcAccount %>" />: <asp:Label ID="lblSchet" runat="server" /><br />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_BankName %>" />: <asp:Label ID="lblBankName" runat="server" /><br />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_CorrAccount %>" />: <asp:Label ID="lblKorSchet" runat="server" />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_BIK %>" />: <asp:Label ID="lblBIK" runat="server" /><br />
      Payer: <asp:Label ID="lblcustomer" runat="server" /><br />
      Order No <asp:Label ID="lblOrderID" runat="server" />, sum: <asp:Label ID="lblsum" runat="server" />
    </td></tr>
    <tr><td>Receipt</td><td>
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_CompanyName %>" />: <asp:Label ID="lblCompanyName2" runat="server" /><br />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_INN %>" />: <asp:Label ID="lblINN2" runat="server" />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_KPP %>" />: <asp:Label ID="lblKPP2" runat="server" /><br />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_CalcAccount %>" />: <asp:Label ID="lblSchet2" runat="server" /><br />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_BankName %>" />: <asp:Label ID="lblBankName2" runat="server" /><br />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_CorrAccount %>" />: <asp:Label ID="lblKorSchet2" runat="server" />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Bill_BIK %>" />: <asp:Label ID="lblBIK2" runat="server" /><br />
      Payer: <asp:Label ID="lblCustomer2" runat="server" /><br />
      Order No <asp:Label ID="lblOrderID2" runat="server" />, sum: <asp:Label ID="lblSum2" runat="server" />
    </td></tr>
  </table>
</form>
</body>
</html>
