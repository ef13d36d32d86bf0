<%@ Page Language="C#" AutoEventWireup="false" Inherits="News, 004_part" MasterPageFile="MasterPage.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <asp:Label ID="lblPageName" runat="server" CssClass="PageName" />
  <asp:DataList ID="DataListNews" runat="server">
    <ItemTemplate>
      <span class="NewsDate"><%# Eval("AddDate", "{0:d}") %></span>
      <a href='NewsView.aspx?ID=<%# Eval("NewsID") %>'><b><%# Eval("Title") %></b></a><br />
      <asp:Image ID="imgNews" runat="server" ImageUrl='<%# Session["ClientIMGpath"] + "news_pictures/" + Eval("Picture") %>' Visible='<%# Eval("Picture").ToString() != "" %>' AlternateText="" />
      <%# Eval("TextAnnotation") %>
      <a href='NewsView.aspx?ID=<%# Eval("NewsID") %>'><asp:Localize ID="LocalizeMore" runat="server" Text="<%$ Resources:Resource, Client_News_More %>" /></a>
      <br /><br />
    </ItemTemplate>
  </asp:DataList>
  <asp:Label ID="lblError" runat="server" CssClass="Error" Visible="false" />
</asp:Content>
