<%@ Page Language="C#" AutoEventWireup="false" Inherits="AdminDetails, 008_part" MasterPageFile="~/admin/MasterPageAdminCatalog.master" %>
<%@ Register TagPrefix="uc" TagName="SiteNavigation" Src="~/UserControls/SiteNavigation.ascx" %>
<asp:Content ID="ContentDetails" ContentPlaceHolderID="ContentPlaceHolderCatalog" runat="server">
  <uc:SiteNavigation ID="SiteNavigation1" runat="server" />
  <asp:Panel ID="pnlNavi" runat="server" />
  <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" />
  <h2><asp:Label ID="lblProductName" runat="server" /> <asp:Label ID="lblPrice" runat="server" /></h2>
  <asp:Panel ID="pnlMidPic" runat="server">
    <asp:Image ID="imgMiddle" runat="server" BorderWidth="1" />
  </asp:Panel>
  <asp:LinkButton ID="btnTour" runat="server" CssClass="Link" Visible="false" Text="<%$ Resources:Resource, Admin_Details_VirtualTours %>" />
  <asp:LinkButton ID="btnPrintVersion" runat="server" CssClass="Link" Text="<%$ Resources:Resource, Admin_Details_ForPrint %>" />
  <asp:LinkButton ID="btnLocation" runat="server" CssClass="Link" Visible="false" Text="<%$ Resources:Resource, Admin_Details_Map %>" />
  <asp:DataList ID="DataListPhotos" runat="server" RepeatDirection="Horizontal" RepeatColumns="6">
    <ItemTemplate>
      <a href='../products_pictures/<%# Eval("ID") %>_big.jpg' target="_blank" title='<%# Eval("Description") %>'>
        <img src='../products_pictures/<%# Eval("ID") %>_xsmall.jpg' width='<%# Eval("Width") %>' height='<%# Eval("Height") %>' border="0" alt='<%# Eval("Description") %>' /></a>
    </ItemTemplate>
  </asp:DataList>
  <asp:Panel ID="pnlProperties" runat="server">
    <h3><asp:Label ID="Label23" runat="server" Text="<%$ Resources:Resource, Admin_Details_ProductPropertys %>" /></h3>
    <asp:DataList ID="DataListProperties" runat="server">
      <ItemTemplate><b><%# Eval("Name") %></b>: <%# Eval("Value") %></ItemTemplate>
    </asp:DataList>
  </asp:Panel>
  <asp:Panel ID="pnlRepair" runat="server">
    <h3><asp:Label ID="Label25" runat="server" Text="<%$ Resources:Resource, Admin_Details_Repair %>" /></h3>
    <asp:Label ID="lblRapair" runat="server" />
  </asp:Panel>
  <asp:Panel ID="pnlRelatedProducts" runat="server">
    <h3><asp:Label ID="Label20" runat="server" Text="<%$ Resources:Resource, Admin_Details_AltOffers %>" /></h3>
    <asp:DataList ID="DataListRelatedProducts" runat="server">
      <ItemTemplate><a class="Link" href='Details.aspx?ProductID=<%# Eval("ID") %>'><%# Eval("Name") %></a> <%# Eval("Price") %></ItemTemplate>
    </asp:DataList>
  </asp:Panel>
  <asp:Panel ID="pnlDescription" runat="server">
    <h3><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_Details_Description %>" /></h3>
    <asp:Label ID="lblDescription" runat="server" />
  </asp:Panel>
</asp:Content>
