<%@ Page Language="C#" AutoEventWireup="false" Inherits="ShoppingCart, 011_part" MasterPageFile="~/Design1/MasterPage.master" %>
<%@ Register Assembly="AjaxControlToolkit" Namespace="AjaxControlToolkit" TagPrefix="ajaxToolkit" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h2><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_ShoppingCart_Basket %>" /></h2>
  <asp:UpdatePanel ID="UpdatePanelBasket" runat="server" UpdateMode="Conditional">
    <ContentTemplate>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanelBasket">
        <ProgressTemplate><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_ShoppingCart_Updating %>" /></ProgressTemplate>
      </asp:UpdateProgress>
      <asp:Label ID="lblOrderMerged" runat="server" Visible="false" CssClass="info" Text="Your basket has been merged with the basket saved at your last visit." /><br />
      <asp:Label ID="lblEmpty" runat="server" Visible="false" Text="<%$ Resources:Resource, Client_ShoppingCart_NoProducts %>" />
      <asp:DataList ID="DataListBasket" runat="server" OnItemCommand="DataListBasket_ItemCommand" Width="100%">
        <HeaderTemplate>
          <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_ShoppingCart_Name %>" /></b> |
          <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_ShoppingCart_Count %>" /></b> |
          <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_ShoppingCart_Cost %>" /></b>
        </HeaderTemplate>
        <ItemTemplate>
          <a class="product" href='Details.aspx?ProductID=<%# Eval("ProductID") %>'><%# Eval("ProductName") %></a>
          <asp:TextBox ID="txtAmount" runat="server" Columns="4" Text='<%# Eval("Amount") %>' />
          <asp:LinkButton ID="llbChangeAmount" runat="server" CommandName="ChangeAmount" CommandArgument='<%# Eval("ProductID") %>' Text="<%$ Resources:Resource, Client_ShoppingCart_Change %>" />
          <asp:LinkButton ID="llbDeleteItem" runat="server" CommandName="DeleteItem" CommandArgument='<%# Eval("ProductID") %>' Text="<%$ Resources:Resource, Client_ShoppingCart_Delete %>" />
          <span class="price"><%# Eval("Price", "{0:##,##0.00}") %></span>
          <span class="weight"><%# Eval("Weight", "{0:0.###}") %> kg</span>
        </ItemTemplate>
      </asp:DataList>
      <asp:Panel ID="pnlSummary" runat="server">
        <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_ShoppingCart_CostOrder %>" />: <asp:Label ID="lblTotalOrderPrice" runat="server" /><br />
        <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_ShoppingCart_Discount %>" />: <asp:Label ID="lblOrderDiscount" runat="server" /><br />
        <b><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_ShoppingCart_Total %>" />: <asp:Label ID="lblTotalPrice" runat="server" /></b><br />
        <asp:LinkButton ID="lblClearBasket" runat="server" OnClick="lblClearBasket_Click" Text="<%$ Resources:Resource, Client_ShoppingCart_ClearOrder %>" />
        <ajaxToolkit:ConfirmButtonExtender ID="ConfirmButtonExtender2" runat="server" TargetControlID="lblClearBasket" ConfirmText="<%$ Resources:Resource, Client_ShoppingCart_ClearQ %>" />
      </asp:Panel>
    </ContentTemplate>
  </asp:UpdatePanel>
  <a id="aBackToCatalog" runat="server" visible="false"><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_ShoppingCart_ContinueBuying %>" /></a>
  <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="default.aspx" Text="<%$ Resources:Resource, Client_ShoppingCart_ToMain %>" />
  <asp:Panel ID="PanelGoNext1" runat="server">
    <asp:Button ID="btnConfirmOrder" runat="server" Text="<%$ Resources:Resource, Client_ShoppingCart_DrawUp %>" />
  </asp:Panel>
</asp:Content>
