<%@ Page Language="C#" AutoEventWireup="false" Inherits="AdvancedSearch, 004_part" MasterPageFile="MasterPage.master" %>
<%@ Register Assembly="AjaxControlToolkit" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <span class="PageName"><asp:Localize ID="LocalizeSearch" runat="server" Text="<%$ Resources:Resource, Client_Search_Query %>" /></span>
      <asp:Panel ID="pnlSearchPanel" runat="server" DefaultButton="btnSearch">
        <asp:Label ID="lblSearchError" runat="server" CssClass="Error" Visible="false" />
        <asp:Localize ID="LocalizeName" runat="server" Text="<%$ Resources:Resource, Client_Search_Name %>" />:
        <asp:TextBox ID="txtProductName" runat="server" Columns="40" />
        <asp:Button ID="btnSearch" runat="server" Text="<%$ Resources:Resource, Client_MasterPage_Search %>" OnClick="btnSearch_Click" />
        <asp:TreeView ID="TreeView1" runat="server" Visible="false" />
      </asp:Panel>
      <asp:Label ID="lblError" runat="server" CssClass="Error" Visible="false" />
      <asp:Panel ID="pnlResult" runat="server" Visible="false">
        <asp:Label ID="lblSomeResSearch" runat="server" CssClass="BoxHead" Text="<%$ Resources:Resource, Client_Search_Results %>" />
        <asp:Label ID="lblNotFound" runat="server" CssClass="Error" Text="<%$ Resources:Resource, Client_Search_NotFound %>" Visible="false" />
        <asp:DataList ID="DataListProducts" runat="server" RepeatColumns="3" RepeatDirection="Horizontal" ItemStyle-CssClass="Product" OnItemCommand="DataList_ItemCommand">
          <ItemTemplate>
            <a href='Details.aspx?ProductID=<%# Eval("ProductID") %>'><img border="0" alt="" src='<%# Session["ClientIMGpath"] + "products_pictures/" + Eval("Photo") %>' /></a><br />
            <a href='Details.aspx?ProductID=<%# Eval("ProductID") %>'><asp:Label ID="lblProductName" runat="server" Text='<%# Eval("Name") %>' /></a><br />
            <%# Eval("BriefDescription") %><br />
            <span class="Price"><%# Eval("Price", "{0:##,##0.00}") %> <%# Session["CurrentCurrencyCode"] %></span>
            <%# Eval("Unit") %><br />
            <ajaxToolkit:Rating ID="ThaiRating" runat="server" MaxRating="5" ReadOnly="true" CurrentRating='<%# Convert.ToInt32(Eval("Ratio")) %>' Visible='<%# Eval("ShowRatio") %>' OnChanged="ThaiRating_Changed" />
            <asp:ImageButton ID="imgbtnAdd" runat="server" ImageUrl="images/basket.png" AlternateText="+" CommandName="AddItemImage" CommandArgument='<%# Eval("ProductID") %>' />
            <asp:LinkButton ID="lbtnAdd" runat="server" Text="<%$ Resources:Resource, Client_Search_Add %>" CommandName="AddItem" CommandArgument='<%# Eval("ProductID") %>' />
          </ItemTemplate>
        </asp:DataList>
        <asp:LinkButton ID="llbPrevious" runat="server" Text="<%$ Resources:Resource, Client_Search_Back %>" OnClick="llbPrevious_Click" />
        <asp:Label ID="lblProductsCount" runat="server" />
        <asp:LinkButton ID="llbNext" runat="server" Text="<%$ Resources:Resource, Client_Search_Forward %>" OnClick="llbNext_Click" />
      </asp:Panel>
    </ContentTemplate>
  </asp:UpdatePanel>
</asp:Content>
