<%@ Page Language="C#" AutoEventWireup="false" Inherits="PaymentMethods_2checkout, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblHead" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_2checkout_Header %>" /></h1>
  <p><asp:Label ID="lblSubHead" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_PlugInModule %>" /></p>
  <table>
    <tr><td><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethod_Active %>" /></td><td><asp:CheckBox ID="chkModuleEnabled" runat="server" /></td></tr>
    <tr><th><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Param %>" /></th><th><asp:Label ID="Label4" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Value %>" /></th></tr>
    <tr><td><asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_2checkout_Id %>" /></td><td><asp:TextBox ID="txtID" runat="server" Columns="40" />
      <asp:Label ID="Label5" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_2checkout_EnterId %>" /></td></tr>
    <tr><td><asp:Label ID="Label6" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_2checkout_CurrencyUSD %>" /></td><td><asp:DropDownList ID="cboCurrency" runat="server" DataSourceID="SqlDataSource1" DataTextField="Name" DataValueField="CurrencyISO3" /></td></tr>
  </table>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>" SelectCommand="SELECT [Name], [CurrencyISO3] FROM [Catalog].[Currency] ORDER BY [Name]" />
  <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" /><br />
  <asp:Button ID="btnSave" runat="server" Text="Save" />
</asp:Content>
