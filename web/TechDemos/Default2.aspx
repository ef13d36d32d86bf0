<%@ Page Language="C#" AutoEventWireup="false" Inherits="TechDemos_Default2, 010_part" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>TechDemos: price</title></head>
<body>
<form id="form1" runat="server">
  <asp:Button ID="Button2" runat="server" Text="en" />
  <asp:Button ID="Button3" runat="server" Text="ru" />
  <asp:Button ID="Button6" runat="server" Text="fr" />
  <asp:Button ID="Button4" runat="server" Text="default" /><br />
  Price: <asp:TextBox ID="txtPrice" runat="server" />
  <asp:Button ID="Button1" runat="server" Text="Check price" /><br />
  <asp:Label ID="Label1" runat="server" /><br />
  <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" /><br />
  <asp:Button ID="Button5" runat="server" Text="Date" />
</form>
</body>
</html>
