<%@ Page Language="C#" AutoEventWireup="false" Inherits="Design1_Default, 004_part" MasterPageFile="MasterPage.master" %>
<%@ Register Assembly="AjaxControlToolkit" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <asp:Image ID="imgSpec" runat="server" ImageUrl="images/special.png" AlternateText="" />
      <span class="PageName"><asp:Literal ID="ltrSpecText" runat="server" Text="Special offers" /></span>
      <asp:DataList ID="DataListSpecialOffers" runat="server" RepeatColumns="3" RepeatDirection="Horizontal" ItemStyle-CssClass="Product" OnItemCommand="DataListSpecialOffers_ItemCommand">
        <ItemTemplate>
          <a href='Details.aspx?ProductID=<%# Eval("ProductID") %>'><img border="0" alt="" src='<%# Session["ClientIMGpath"] + "products_pictures/" + Eval("Photo") %>' /></a><br />
          <a href='Details.aspx?ProductID=<%# Eval("ProductID") %>'><asp:Label ID="lblProductName" runat="server" Text='<%# Eval("Name") %>' /></a><br />
          <%# Eval("BriefDescription") %><br />
          <span class="Price"><%# Eval("Price", "{0:##,##0.00}") %> <%# Session["CurrentCurrencyCode"] %></span><br />
          <ajaxToolkit:Rating ID="ThaiRating" runat="server" MaxRating="5" ReadOnly="true" CurrentRating='<%# Convert.ToInt32(Eval("Ratio")) %>' Visible='<%# Eval("ShowRatio") %>' OnChanged="ThaiRating_Changed" />
          <asp:ImageButton ID="imgbtnAdd" runat="server" ImageUrl="images/basket.png" AlternateText="+" CommandName="AddItemImage" CommandArgument='<%# Eval("ProductID") %>' />
          <asp:LinkButton ID="lbtnAdd" runat="server" Text="<%$ Resources:Resource, Client_Search_Add %>" CommandName="AddItem" CommandArgument='<%# Eval("ProductID") %>' />
        </ItemTemplate>
      </asp:DataList>
      <asp:Label ID="Message" runat="server" CssClass="Error" Visible="false" />
    </ContentTemplate>
  </asp:UpdatePanel>
</asp:Content>
