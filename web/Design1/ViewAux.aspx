<%@ Page Language="C#" AutoEventWireup="false" Inherits="ViewAux, 004_part" MasterPageFile="MasterPage.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <asp:Label ID="lblPageName" runat="server" CssClass="PageName" />
  <div class="AuxText"><%= pageText %></div>
  <asp:Label ID="lblError" runat="server" CssClass="Error" Visible="false" />
</asp:Content>
