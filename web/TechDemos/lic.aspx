<%@ Page Language="C#" AutoEventWireup="false" Inherits="TechDemos_lic, 010_part" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>TechDemos: licence</title></head>
<body>
<form id="form1" runat="server">
  <asp:Button ID="Button1" runat="server" Text="Show licence" />
  <asp:Label ID="Label1" runat="server" />
</form>
</body>
</html>
