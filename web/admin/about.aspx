<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_about, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_AboutSite %>" /></h1>
  <p>The storefront shows the catalogue, news and information pages, takes orders and payments; this area sets up the catalogue, orders, customers, content, settings and modules.</p>
  <p><a href="default.aspx">Administration</a> | <a href="../Design1/Default.aspx">Storefront</a></p>
</asp:Content>
