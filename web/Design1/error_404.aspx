<%@ Page Language="C#" AutoEventWireup="false" Inherits="error_404, 009_part" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Error</title></head>
<body>
<form id="form1" runat="server">
  <div id="dvProductName" runat="server"></div>
  <div id="dvHeadNotificationLabel" runat="server"></div>
  <div id="dvSubErrorNotificationText" runat="server"><a href="default.aspx">Home</a></div>
</form>
</body>
</html>
