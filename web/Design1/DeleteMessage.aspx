<%@ Page Language="C#" AutoEventWireup="false" Inherits="DeleteMessage, 004_part" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Delete message</title></head>
<body>
<form id="form1" runat="server">
  <p><asp:Label ID="lblResult" runat="server" /></p>
</form>
</body>
</html>
