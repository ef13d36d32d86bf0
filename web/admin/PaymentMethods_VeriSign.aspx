<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_PaymentMethods_VeriSign, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_VeriSign_Header %>" /></h1>
  <p><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_PlugInModule %>" /></p>
  <table>
    <tr><td><asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethod_Active %>" /></td><td><asp:CheckBox ID="chkModuleEnabled" runat="server" /></td></tr>
    <tr><th><asp:Label ID="Label4" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Param %>" /></th><th><asp:Localize ID="Localize7" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Value %>" /></th></tr>
    <tr><td><asp:Localize ID="Localize6" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_VeriSign_Login %>" /></td><td><asp:TextBox ID="txtLogin" runat="server" Columns="40" /></td></tr>
    <tr><td><asp:Localize ID="Localize5" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_VeriSign_Partner %>" /></td><td><asp:TextBox ID="txtPartner" runat="server" Columns="40" /></td></tr>
    <tr><td><asp:Localize ID="Localize4" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_VeriSign_Type %>" /><asp:Localize ID="Localize3" runat="server" /></td>
      <td><asp:DropDownList ID="cboType" runat="server">
        <asp:ListItem Value="S" Text="Sale" />
        <asp:ListItem Value="A" Text="<%$ Resources:Resource, Admin_PaymentMethods_VeriSign_Type1 %>" />
      </asp:DropDownList></td></tr>
    <tr><td><asp:Localize ID="Localize1" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_CurrencyUSD %>" /><asp:Localize ID="Localize2" runat="server" /></td>
      <td><asp:DropDownList ID="cboCurrency" runat="server" DataSourceID="SqlDataSource1" DataTextField="Name" DataValueField="CurrencyISO3" /></td></tr>
  </table>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>" SelectCommand="SELECT [Name], [CurrencyISO3] FROM [Catalog].[Currency] ORDER BY [Name]" />
  <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" /><br />
  <asp:Button ID="btnSave" runat="server" Text="Save" />
</asp:Content>
