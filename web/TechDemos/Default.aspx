<%@ Page Language="C#" AutoEventWireup="false" Inherits="TechDemos_Default, 010_part" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>TechDemos</title></head>
<body>
<form id="form1" runat="server">
  <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" /><br />
  Price: <asp:TextBox ID="txtPrice" runat="server" />
  <asp:Button ID="Button1" runat="server" Text="Button1" />
  <asp:Button ID="Button2" runat="server" Text="Check" /><br />
  <a id="aBackToCatalog" runat="server" href="~/Design1/Default.aspx">Back to catalogue</a>
  <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="Default2.aspx">Default2</asp:HyperLink>
  <asp:LinkButton ID="LinkButton1" runat="server">LinkButton</asp:LinkButton>
</form>
</body>
</html>
