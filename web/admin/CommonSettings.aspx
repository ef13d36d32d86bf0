<%@ Page Language="C#" AutoEventWireup="false" Inherits="CommonSettings, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lbl" runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_CommonSettings %>" /></h1>
  <asp:Label ID="lblName" runat="server" />
  <p>
    <asp:Label ID="Label46" runat="server" />
    <asp:LinkButton ID="lnkMain" runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_CommonSettings %>" />
    <asp:Label ID="Label43" runat="server" Text=" | " />
    <asp:LinkButton ID="lnkEmailSettings" runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_EmailSettings %>" />
    <asp:Label ID="Label42" runat="server" Visible="false" />
    <asp:LinkButton ID="lnkProperties" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_CommonSettings_WapSettings %>" />
    <asp:Label ID="Label44" runat="server" Text=" | " Visible="false" />
    <asp:LinkButton ID="lnkOtherProducts" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_CommonSettings_ShowSomeVars %>" />
    <asp:Label ID="Label45" runat="server" />
  </p>
  <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" />
  <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="0">
    <asp:View ID="ViewCommon" runat="server">
      <asp:Panel ID="Panel1" runat="server" DefaultButton="Button1">
        <table>
          <tr><td><asp:Label ID="Label9" runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_ShopURL %>" /></td><td><asp:TextBox ID="TextBox1" runat="server" Columns="50" /></td></tr>
          <tr><td><asp:Localize ID="Localize1" runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_ShopName %>" /><asp:Label ID="Label14" runat="server" /></td><td><asp:TextBox ID="txtShopName" runat="server" Columns="50" /></td></tr>
          <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_DefaultUnit %>" /></td><td><asp:DropDownList ID="DropDownList1" runat="server" /></td></tr>
          <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_DefaultCurrency %>" /></td><td><asp:DropDownList ID="DropDownList2" runat="server" /></td></tr>
          <tr><td><asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_ProductPerPage %>" /></td><td><asp:TextBox ID="TextBox3" runat="server" Columns="5" /></td></tr>
          <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_EmailForOrders %>" /></td><td><asp:TextBox ID="txtOrderEmail" runat="server" Columns="50" /></td></tr>
          <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_EmailForComment %>" /></td><td><asp:TextBox ID="txtEmailProductDiscuss" runat="server" Columns="50" /></td></tr>
          <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_EmailForQuestions %>" /></td><td><asp:TextBox ID="txtEmailProductQuestion" runat="server" Columns="50" /></td></tr>
          <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_EmailForReports %>" /></td><td><asp:TextBox ID="txtEmailRegReport" runat="server" Columns="50" /></td></tr>
        </table>
        <asp:Button ID="Button1" runat="server" Text="Save" />
        <p><asp:Label ID="lblMessage" runat="server" /></p>
      </asp:Panel>
      <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [Value] AS Unit FROM [Settings].[Settings] WHERE [Name] = 'CatalogDefaultUnit' UNION SELECT DISTINCT [Unit] FROM [Catalog].[Product] WHERE [Unit] IS NOT NULL" />
      <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [Name], [CurrencyIso3] FROM [Catalog].[Currency] ORDER BY [Name]" />
      <asp:SqlDataSource ID="SqlDataSource3" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [Name], [Value] FROM [Settings].[Settings]" />
    </asp:View>
    <asp:View ID="ViewSpecial" runat="server">
      <table>
        <tr><td><asp:Label ID="Label10" runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_LinkDefaultWap %>" /></td><td><asp:TextBox ID="TextBox2" runat="server" Columns="50" /></td></tr>
        <tr><td><asp:Label ID="Label11" runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_LinkAuxWap %>" /></td><td><asp:TextBox ID="TextBox8" runat="server" Columns="50" /></td></tr>
        <tr><td><asp:Label ID="Label12" runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_WapAddress %>" /></td><td><asp:TextBox ID="txtWapURL" runat="server" Columns="50" /></td></tr>
        <tr><td><asp:Label ID="Label13" runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_PdaAddress %>" /></td><td><asp:TextBox ID="txtPdaURL" runat="server" Columns="50" /></td></tr>
      </table>
      <asp:Button ID="Button2" runat="server" Text="Save" />
    </asp:View>
    <asp:View ID="ViewEmailSettings" runat="server">
      <table>
        <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_SmtpServer %>" /></td><td><asp:TextBox ID="txtEmailSMTP" runat="server" Columns="40" /></td></tr>
        <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_SupportLogin %>" /></td><td><asp:TextBox ID="txtEmailLogin" runat="server" Columns="40" /></td></tr>
        <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_SupportPassword %>" /></td><td><asp:TextBox ID="txtEmailPassword" runat="server" Columns="40" /></td></tr>
        <tr><td><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_CommonSettings_EmailDistrib %>" /></td><td><asp:TextBox ID="txtEmail" runat="server" Columns="40" /></td></tr>
      </table>
      <asp:Button ID="btnSaveEmailSettings" runat="server" Text="Save" />
    </asp:View>
    <asp:View ID="ViewSome2" runat="server">
      <asp:Button ID="btnShowSession1" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_CommonSettings_ShowKeys %>" />
      <asp:Button ID="btnShowSession2" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_CommonSettings_ShowSomeVars %>" />
    </asp:View>
  </asp:MultiView>
</asp:Content>
