<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_Activation, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblAdminHead" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_Activation %>" /></h1>
  <p><asp:Label ID="lblAdminSubHead" runat="server" /></p>
  <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
  <asp:Label ID="lblInfo" runat="server" Visible="false" />
  <asp:Panel ID="Panel1" runat="server" DefaultButton="Button6">
    <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="0">
      <asp:View ID="ViewGoActivate" runat="server">
        <p><asp:Label ID="Label7" runat="server" Text="<%$ Resources:Resource, Admin_Activation_Code %>" />
          <asp:TextBox ID="txtActivateCode" runat="server" Columns="40" />
          <asp:Button ID="Button6" runat="server" Text="<%$ Resources:Resource, Admin_Activation_Activate %>" />
          <asp:Button ID="Button1" runat="server" Visible="false" /></p>
        <asp:Label ID="lblInfo1" runat="server" ForeColor="Red" />
      </asp:View>
      <asp:View ID="ViewAlreadyActivate" runat="server">
        <p><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_Activation_AlreadyActive %>" /></p>
        <asp:Label ID="lblinfo2" runat="server" />
        <asp:Button ID="Button5" runat="server" Text="OK" />
      </asp:View>
      <asp:View ID="ViewActivateSuccess" runat="server">
        <asp:Button ID="Button4" runat="server" Visible="false" />
        <asp:Button ID="Button3" runat="server" Visible="false" />
        <asp:Button ID="Button2" runat="server" Visible="false" />
      </asp:View>
    </asp:MultiView>
  </asp:Panel>
</asp:Content>
