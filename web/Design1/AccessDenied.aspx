<%@ Page Language="C#" AutoEventWireup="false" Inherits="AccessDenied, 007_part" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Access denied</title><link rel="stylesheet" type="text/css" href="style.css" /></head>
<body>
<form id="form1" runat="server">
  <h2><asp:Localize ID="Localize1" runat="server" Text="Access denied." /></h2>
  <p><asp:Literal ID="Literal1" runat="server" Text="You have no rights to open this page. Please log in as the shop's administrator." /></p>
  <p><a href="default.aspx"><asp:Localize ID="LocalizeMain" runat="server" Text="<%$ Resources:Resource, Client_MasterPage_MainPage %>" /></a></p>
</form>
</body>
</html>
