<%@ Page Language="C#" AutoEventWireup="false" Inherits="NewsView, 011_part" MasterPageFile="MasterPage.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <span class="PageName"><%= strTitleText %></span>
  <div class="NewsText"><%= strMainText %></div>
  <asp:Label ID="lblError" runat="server" CssClass="Error" Visible="false" />
  <p><a href="News.aspx"><asp:Localize ID="LocalizeAllNews" runat="server" Text="<%$ Resources:Resource, Client_MasterPage_AllNews %>" /></a></p>
</asp:Content>
