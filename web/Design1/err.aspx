<%@ Page Language="C#" AutoEventWireup="false" Inherits="err, 009_part" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Error</title></head>
<body>
<form id="form1" runat="server">
  <div id="dvProductName" runat="server"></div>
  <div id="dvHeadNotificationLabel" runat="server">An error occurred.</div>
  <asp:TextBox ID="txtError" runat="server" TextMode="MultiLine" Rows="6" Columns="80" ReadOnly="true" />
  <div id="dvSubErrorNotificationText" runat="server"><a href="default.aspx">Home</a></div>
</form>
</body>
</html>
