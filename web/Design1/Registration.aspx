<%@ Page Language="C#" AutoEventWireup="false" Inherits="Registration, 012_part" MasterPageFile="~/Design1/MasterPage.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h2><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Registration_Registration %>" /></h2>
  <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="0">
    <asp:View runat="server">
      <asp:Label ID="lblError" runat="server" Visible="false" ForeColor="Red" /><br />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Registration_Login %>" />: <asp:TextBox ID="txtLogin" runat="server" />
      <asp:RequiredFieldValidator runat="server" ControlToValidate="txtLogin" Display="Dynamic" Text="*" /><br />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Registration_Password %>" />: <asp:TextBox ID="txtPassword" runat="server" TextMode="Password" />
      <asp:RequiredFieldValidator runat="server" ControlToValidate="txtPassword" Display="Dynamic" Text="*" /><br />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Registration_PasswordAgain %>" />: <asp:TextBox ID="txtPasswordAgain" runat="server" TextMode="Password" /><br />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Registration_Name %>" />: <asp:TextBox ID="txtFirstName" runat="server" />
      <asp:RequiredFieldValidator runat="server" ControlToValidate="txtFirstName" Display="Dynamic" Text="*" /><br />
      <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Registration_Surname %>" />: <asp:TextBox ID="txtLastName" runat="server" />
      <asp:RequiredFieldValidator runat="server" ControlToValidate="txtLastName" Display="Dynamic" Text="*" /><br />
      E-mail: <asp:TextBox ID="txtEmail" runat="server" />
      <asp:RequiredFieldValidator runat="server" ControlToValidate="txtEmail" Display="Dynamic" Text="*" />
      <asp:RegularExpressionValidator runat="server" ControlToValidate="txtEmail" Display="Dynamic" Text="*" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" /><br />
      <asp:CheckBox ID="chkSubscribed4News" runat="server" Text="<%$ Resources:Resource, Client_Registration_NewsSubscribe %>" /><br />
      <asp:Button ID="btnRegister" runat="server" Text="<%$ Resources:Resource, Client_Registration_Reg %>" />
    </asp:View>
    <asp:View runat="server">
      <p><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Registration_RegSuccess %>" /></p>
      <a href="default.aspx"><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Registration_GotoMain %>" /></a>
    </asp:View>
  </asp:MultiView>
</asp:Content>
