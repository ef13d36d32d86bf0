<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_Catalog, 008_part" MasterPageFile="~/admin/MasterPageAdminCatalog.master" %>
<%@ Register TagPrefix="uc" TagName="SiteNavigation" Src="~/UserControls/SiteNavigation.ascx" %>
<asp:Content ID="ContentCatalog" ContentPlaceHolderID="ContentPlaceHolderCatalog" runat="server">
  <uc:SiteNavigation ID="SiteNavigation1" runat="server" />
  <asp:Panel ID="pnlNavi" runat="server" />
  <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" />
  <asp:Literal ID="Literal1" runat="server" />
  <p>
    <asp:Localize ID="LocalizeSort" runat="server" Text="<%$ Resources:Resource, Admin_Catalog_Sort %>" />:
    <asp:LinkButton ID="llbOrderByName" runat="server" CssClass="Link" Text="<%$ Resources:Resource, Admin_Catalog_Name %>" /> |
    <asp:LinkButton ID="llbOrderByPrice" runat="server" CssClass="Link" Text="<%$ Resources:Resource, Admin_Catalog_Price %>" /> |
    <asp:LinkButton ID="llbOrderByRating" runat="server" CssClass="Link" Text="<%$ Resources:Resource, Admin_Catalog_Rating %>" /> |
    <asp:LinkButton ID="llbAmount" runat="server" CssClass="Link" Text="<%$ Resources:Resource, Admin_Catalog_Availability %>" />
  </p>
  <asp:DataList ID="DataListProducts" runat="server" Width="100%" CellPadding="4">
    <ItemTemplate>
      <table width="100%"><tr>
        <%# renderPicruteTag(Eval("ProductID").ToString(), Eval("Name").ToString(), Eval("Photo").ToString()) %>
        <td valign="top">
          <a class="Link" href='Details.aspx?ProductID=<%# Eval("ProductID") %>'><b><%# Eval("Name") %></b></a>
          <asp:Label ID="lblDisabled" runat="server" ForeColor="Gray" Visible='<%# !(bool)Eval("Enabled") %>' Text="<%$ Resources:Resource, Admin_Catalog_ProductDisabled %>" /><br />
          <%# Eval("BriefDescription") %><br />
          <asp:Localize ID="LocalizePrice" runat="server" Text="<%$ Resources:Resource, Admin_Catalog_Price %>" />: <%# Eval("Price", "{0:##,##0.00}") %> <%# Eval("Currency") %>
          &nbsp; <asp:Localize ID="LocalizeAmount" runat="server" Text="<%$ Resources:Resource, Admin_Catalog_Availability %>" />: <%# Eval("Amount") %> <%# Eval("Unit") %>
          &nbsp; <asp:Localize ID="LocalizeDiscount" runat="server" Text="<%$ Resources:Resource, Admin_Catalog_Discount %>" />: <%# Eval("Discount") %>%<br />
          <a href="#" class="Link" onclick="return open_window('m_Product.aspx?ProductID=<%# Eval("ProductID") %>&amp;cmd=show_main',750,640);"><asp:Localize ID="LocalizeEdit" runat="server" Text="<%$ Resources:Resource, Admin_Catalog_EditInBrackets %>" /></a>
          <asp:LinkButton ID="lnkSpecialOffer" runat="server" CssClass="Link" CommandName="MakeAsSpecialOffer" CommandArgument='<%# Eval("ProductID") %>' Text="<%$ Resources:Resource, Admin_Catalog_SpecOfferInBrackets %>" />
          <asp:LinkButton ID="lnkDelete" runat="server" CssClass="Link" CommandName="DeleteProduct" CommandArgument='<%# Eval("ProductID") %>' OnClientClick="return confirm('OK?');" Text="<%$ Resources:Resource, Admin_Catalog_DeleteInBrackets %>" />
        </td>
      </tr></table>
    </ItemTemplate>
    <SeparatorTemplate><hr /></SeparatorTemplate>
  </asp:DataList>
  <table id="tblButtomNavigation" runat="server" width="100%">
    <tr>
      <td align="center">
        <asp:LinkButton ID="llbPrevious" runat="server" CssClass="Link" Text="<%$ Resources:Resource, Admin_Catalog_PrevPage %>" />
        &nbsp;<asp:Label ID="lblProductsCount" runat="server" />&nbsp;
        <asp:LinkButton ID="llbNext" runat="server" CssClass="Link" Text="<%$ Resources:Resource, Admin_Catalog_NextPage %>" />
      </td>
    </tr>
  </table>
</asp:Content>
