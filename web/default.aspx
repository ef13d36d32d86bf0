<%@ Page Language="C#" AutoEventWireup="false" Inherits="ErrorPage, 012_part" %>
<!DOCTYPE html>
<html>
<head runat="server"><title>Error</title></head>
<body>
<form id="form1" runat="server">
  <h2><asp:Label ID="lblText" runat="server" Text="An error occurred." /></h2>
  <asp:TextBox ID="txtError" runat="server" TextMode="MultiLine" Rows="6" Columns="80" ReadOnly="true" /><br />
  <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" />
  <asp:Button ID="Button1" runat="server" Text="OK" />
</form>
</body>
</html>
