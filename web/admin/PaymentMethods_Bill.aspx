<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_PaymentMethods_Bill, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Bill_Header %>" /></h1>
  <p><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Bill_PayBillDescr %>" /></p>
  <table>
    <tr><td><asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethod_Active %>" /></td><td><asp:CheckBox ID="chkModuleEnabled" runat="server" /></td></tr>
    <tr><th><asp:Label ID="Label4" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Param %>" /></th><th><asp:Label ID="Label6" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Value %>" /></th></tr>
    <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Bill_CompanyName %>" /></td><td><asp:TextBox ID="txtCompanyName" runat="server" Columns="40" /></td></tr>
    <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Bill2_CalcAccountNum %>" /></td><td><asp:TextBox ID="txtAccount" runat="server" Columns="40" /></td></tr>
    <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Bill_INN %>" /></td><td><asp:TextBox ID="txtINN" runat="server" Columns="40" /></td></tr>
    <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Bill_KPP %>" /></td><td><asp:TextBox ID="txtKPP" runat="server" Columns="40" /></td></tr>
    <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Bill_BankName %>" /></td><td><asp:TextBox ID="txtBankName" runat="server" Columns="40" /></td></tr>
    <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Bill_KAccount %>" /></td><td><asp:TextBox ID="txtCorrAccount" runat="server" Columns="40" /></td></tr>
    <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Bill_BIK %>" /></td><td><asp:TextBox ID="txtBIK" runat="server" Columns="40" /></td></tr>
    <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethods_Bill_Currency %>" /></td><td><asp:TextBox ID="txtCurrency" runat="server" Columns="5" /></td></tr>
  </table>
  <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" /><br />
  <asp:Button ID="btnSave" runat="server" Text="Save" />
</asp:Content>
