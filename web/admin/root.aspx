<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_root, 008_part" MasterPageFile="~/admin/MasterPageAdminCatalog.master" %>
<asp:Content ID="ContentRoot" ContentPlaceHolderID="ContentPlaceHolderCatalog" runat="server">
  <h2><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_root_Header %>" /></h2>
  <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
  <asp:DataList ID="DataListCatalogCategories" runat="server" RepeatColumns="2" CellPadding="6" Width="100%">
    <ItemTemplate>
      <a class="Link" href='Catalog.aspx?CategoryID=<%# Eval("ID") %>'><b><%# Eval("Name") %></b></a> (<%# Eval("ProductCount") %>)<br />
      <%# Eval("SubCategory") %>
    </ItemTemplate>
  </asp:DataList>
  <asp:Panel ID="pnlSpecialOffer" runat="server">
    <h3><asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Admin_root_Discount %>" /></h3>
    <asp:DataList ID="DataListSpecialOffers" runat="server" RepeatColumns="3" CellPadding="6">
      <ItemTemplate>
        <a class="Link" href='Details.aspx?ProductID=<%# Eval("ProductID") %>'>
          <img src='../products_pictures/<%# Eval("Photo") %>' alt='<%# Eval("Name") %>' border="0" /><br />
          <%# Eval("Name") %></a><br />
        <%# Eval("Price", "{0:##,##0.00}") %> <%# Eval("Currency") %> / <%# Eval("Unit") %><br />
        <asp:LinkButton ID="lnkRemove" runat="server" CssClass="Link" CommandName="DeleteProductFromSpecialOffer" CommandArgument='<%# Eval("ProductID") %>' Text="[x]" />
      </ItemTemplate>
    </asp:DataList>
  </asp:Panel>
</asp:Content>
