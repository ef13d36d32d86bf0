<%@ Page Language="C#" AutoEventWireup="false" Inherits="Catalog, 004_part" MasterPageFile="MasterPage.master" %>
<%@ Register Src="~/UserControls/SiteNavigation.ascx" TagName="SiteNavigation" TagPrefix="uc1" %>
<%@ Register Assembly="AjaxControlToolkit" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <div class="Navigation"><uc1:SiteNavigation ID="SiteNavigation1" runat="server" /></div>
  <asp:Label ID="lblPageName" runat="server" CssClass="PageName" />
  <%= (ViewState["CategoryPicture"] ?? "none").ToString() == "none" ? "" : "<img class=\"CategoryPicture\" alt=\"\" src=\"" + ViewState["CategoryPicture"] + "\" />" %>
  <asp:Panel ID="pnlNavi" runat="server" />
  <asp:DataList ID="DataListProducts" runat="server" RepeatColumns="3" RepeatDirection="Horizontal" ItemStyle-CssClass="Product">
    <ItemTemplate>
      <%# renderPicruteTag(Eval("ProductID").ToString(), Eval("Name").ToString(), Eval("Photo").ToString()) %><br />
      <a href='Details.aspx?ProductID=<%# Eval("ProductID") %>'><asp:Label ID="lblProductName" runat="server" Text='<%# Eval("Name") %>' /></a>
      <asp:Label ID="lblSpecial" runat="server" CssClass="Error" Text="!" ToolTip="Special offer" Visible='<%# Eval("IsSpecialOffer") %>' /><br />
      <%# Eval("BriefDescription") %><br />
      <span class="Price"><%# Eval("Price", "{0:##,##0.00}") %> <%# Session["CurrentCurrencyCode"] %></span>
      <%# Eval("Unit") %><br />
      <ajaxToolkit:Rating ID="ThaiRating" runat="server" MaxRating="5" ReadOnly="true" CurrentRating='<%# Convert.ToInt32(Eval("Ratio")) %>' Visible='<%# Eval("ShowRatio") %>' OnChanged="ThaiRating_Changed" />
      <asp:ImageButton ID="imgbtnAdd" runat="server" ImageUrl="images/basket.png" AlternateText="+" CommandName="AddItemImage" CommandArgument='<%# Eval("ProductID") %>' />
      <asp:LinkButton ID="lbtnAdd" runat="server" Text="<%$ Resources:Resource, Client_Search_Add %>" CommandName="AddItem" CommandArgument='<%# Eval("ProductID") %>' />
    </ItemTemplate>
  </asp:DataList>
  <table id="tblButtomNavigation" runat="server" class="Pager">
    <tr>
      <td><asp:LinkButton ID="llbPrevious" runat="server" Text="<%$ Resources:Resource, Client_Search_Back %>" OnClick="llbPrevious_Click" /></td>
      <td><asp:Label ID="lblProductsCount" runat="server" /></td>
      <td><asp:LinkButton ID="llbNext" runat="server" Text="<%$ Resources:Resource, Client_Search_Forward %>" OnClick="llbNext_Click" /></td>
    </tr>
  </table>
  <asp:Label ID="lblError" runat="server" CssClass="Error" Visible="false" />
</asp:Content>
