<%@ Page Language="C#" AutoEventWireup="false" Inherits="PrintProductInfo, 004_part" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Product</title><link href="style.css" rel="stylesheet" type="text/css" /></head>
<body>
<form id="form1" runat="server">
  <h2><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_PrintProductInfo_Title %>" />: <asp:Label ID="lblProductName" runat="server" /></h2>
  <p><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_PrintProductInfo_FullSize %>" />:<br />
    <asp:Image ID="imgFullSize" runat="server" /></p>
  <asp:Panel ID="pnlDescription" runat="server">
    <h3><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_PrintProductInfo_Description %>" /></h3>
    <asp:Label ID="lblDescription" runat="server" />
  </asp:Panel>
  <asp:Panel ID="pnlProperties" runat="server">
    <h3><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_PrintProductInfo_ProductProperty %>" /></h3>
    <asp:DataList ID="DataListProperties" runat="server">
      <ItemTemplate><b><%# Eval("Name") %>:</b> <%# Eval("Value") %></ItemTemplate>
    </asp:DataList>
  </asp:Panel>
  <p><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_PrintProductInfo_Address %>" />: <asp:Label ID="lblAddress" runat="server" /></p>
</form>
</body>
</html>
