<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_ShippingMethod_FixedPrice, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblHead" runat="server" Text="<%$ Resources:Resource, Admin_ShippingMethod_FixedPrice_Header %>" /></h1>
  <p><asp:Label ID="lblSubHead" runat="server" Text="<%$ Resources:Resource, Admin_ShippingMethod_FixedPrice_SubHeader %>" /></p>
  <table>
    <tr><td><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_ShippingMethod_Active %>" /></td>
      <td><asp:CheckBox ID="chkModuleEnabled" runat="server" /></td></tr>
    <tr><th><asp:Label ID="Label5" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Param %>" /></th>
      <th><asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Value %>" /></th></tr>
    <tr><td><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_ShippingMethod_FixedPrice_Value %>" /></td>
      <td><asp:TextBox ID="txtFixedShippingPrice" runat="server" Columns="10" />
        <asp:Label ID="Label4" runat="server" Text="<%$ Resources:Resource, Admin_ShippingMethod_FixedPrice_Param %>" /></td></tr>
  </table>
  <asp:Button ID="btnSave" runat="server" Text="Save" />
</asp:Content>
