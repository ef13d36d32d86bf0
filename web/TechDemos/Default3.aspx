<%@ Page Language="C#" AutoEventWireup="false" Inherits="TechDemos_Default3, 010_part" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>TechDemos: language</title></head>
<body>
<form id="form1" runat="server">
  <asp:Literal ID="Literal1" runat="server" Text="<%$ Resources:Resource, Admin_Insert %>" />
</form>
</body>
</html>
