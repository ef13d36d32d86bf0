<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_ShippingMethod_PerKG, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblHead" runat="server" Text="<%$ Resources:Resource, Admin_ShippingMethod_PerKG_Header %>" /></h1>
  <p><asp:Label ID="lblSubHead" runat="server" Text="<%$ Resources:Resource, Admin_ShippingMethod_PerKG_SubHeader %>" /></p>
  <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
  <table>
    <tr><td><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_ShippingMethod_Active %>" /></td>
      <td><asp:CheckBox ID="chkModuleEnabled" runat="server" /></td></tr>
    <tr><td><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_ShippingMethod_PerKG_Value %>" /></td>
      <td><asp:TextBox ID="txt1kgPrice" runat="server" Columns="10" />
        <asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Admin_ShippingMethod_PerKG_Param %>" /></td></tr>
  </table>
  <asp:Label ID="Label4" runat="server" />
  <asp:Button ID="btnSave" runat="server" Text="Save" />
</asp:Content>
