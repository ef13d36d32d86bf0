<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_PaymentMethods_PayPal, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_PayPal_Header %>" /></h1>
  <p><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_PlugInModule %>" /></p>
  <table>
    <tr><td><asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethod_Active %>" /></td><td><asp:CheckBox ID="chkModuleEnabled" runat="server" /></td></tr>
    <tr><th><asp:Label ID="Label4" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Param %>" /></th><th><asp:Label ID="Label6" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Value %>" /></th></tr>
    <tr><td><asp:Label ID="Label5" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_PayPal_Email %>" /></td><td><asp:TextBox ID="txtEmail" runat="server" Columns="40" /></td></tr>
  </table>
  <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" /><br />
  <asp:Button ID="btnSave" runat="server" Text="Save" />
</asp:Content>
