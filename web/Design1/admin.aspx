<%@ Page Language="C#" AutoEventWireup="false" Inherits="admin, 012_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><meta http-equiv="Content-Type" content="text/html; charset=utf-8" /><title>Administration</title></head>
<body>
<form id="form1" runat="server">
  <asp:Panel ID="Panel1" runat="server" DefaultButton="btnLogIn">
    <h1><asp:Label ID="Label1" runat="server" Text="Administration" /></h1>
    <asp:Label ID="lblWrongPassword" runat="server" ForeColor="Red" Visible="false" />
    <p>
      <asp:Label ID="lblPass" runat="server" AssociatedControlID="txtPassword" Text="Password:" />
      <asp:TextBox ID="txtPassword" runat="server" TextMode="Password" />
      <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtPassword" ErrorMessage="*" ForeColor="Red" />
      <asp:Button ID="btnLogIn" runat="server" Text="Log in" />
    </p>
    <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" />
  </asp:Panel>
</form>
</body>
</html>
