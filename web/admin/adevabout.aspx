<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_adevabout, 005_part" MasterPageFile="~/admin/Admin.master" Title="About system" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_About %>" /></h1>
  <p>An online shop on ASP.NET Web Forms: a storefront for shoppers, this administration area and a few demo pages, all on one SQL Server database.</p>
  <p>This copy runs as the trial edition; see <a href="Activation.aspx">Activation</a>.</p>
</asp:Content>
