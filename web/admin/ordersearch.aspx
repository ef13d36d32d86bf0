<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_OrderSearch, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <script type="text/javascript">
    function clickButton(e, buttonID) {
      if ((e.which || e.keyCode) == 13) { document.getElementById(buttonID).click(); return false; }
      return true;
    }
  </script>
  <h1><asp:Label ID="lblHead" runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_Header %>" /></h1>
  <p><asp:Label ID="lblSubHead" runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_SubHeader %>" /></p>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p><asp:Label ID="Label9" runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_SearchById %>" />:
        <asp:TextBox ID="txtOrderID" runat="server" Width="80px" />
        <asp:Button ID="btnSearchByID" runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_Go %>" />
        <asp:Label ID="lblEmpty" runat="server" ForeColor="Red" Visible="false" Text="*" /></p>
      <p><asp:Label ID="Label10" runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_SearchByStatus %>" />:
        <asp:CheckBoxList ID="CheckBoxList1" runat="server" DataSourceID="SqlDataSource1" DataTextField="StatusName" DataValueField="OrderStatusID" RepeatDirection="Horizontal" RepeatLayout="Flow" />
        <asp:Button ID="btnSearchByStatus" runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_Go %>" /></p>
      <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [OrderStatusID], [StatusName] FROM [Order].[OrderStatus] ORDER BY [OrderStatusID]" />
      <asp:DataList ID="DataListOrderHistory" runat="server" Width="100%">
        <HeaderTemplate>
          <table width="100%" style="table-layout: fixed"><tr>
            <th width="10%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_OrderNum %>" /></th>
            <th width="16%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_OrderTime %>" /></th>
            <th width="18%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_Buyer %>" /></th>
            <th width="12%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_Sum %>" /></th>
            <th width="12%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_Status %>" /></th>
            <th width="16%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_Shipping %>" /></th>
            <th width="16%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_Payment %>" /></th>
          </tr></table>
        </HeaderTemplate>
        <ItemTemplate>
          <table width="100%" style="table-layout: fixed"><tr>
            <td width="10%"><asp:LinkButton ID="lnkOrder" runat="server" CommandName="ShowOrderDetails" CommandArgument='<%# Eval("OrderID") %>' Text='<%# Eval("OrderID") %>' /></td>
            <td width="16%"><%# Eval("OrderDate") %></td>
            <td width="18%"><asp:HyperLink ID="lnkBuyer" runat="server" NavigateUrl='<%# "ViewCustomer.aspx?CustomerID=" + Eval("ID") %>' Text='<%# Server.HtmlEncode(Eval("FirstName") + " " + Eval("LastName")) %>' /></td>
            <td width="12%"><%# Eval("Sum", "{0:##,##0.00}") %></td>
            <td width="12%"><%# Server.HtmlEncode(Convert.ToString(Eval("StatusName"))) %></td>
            <td width="16%"><%# Server.HtmlEncode(Convert.ToString(Eval("ShippingMethod"))) %></td>
            <td width="16%"><%# Server.HtmlEncode(Convert.ToString(Eval("PaymentType"))) %></td>
          </tr></table>
        </ItemTemplate>
      </asp:DataList>
      <asp:Panel ID="PanelPading" runat="server">
        <asp:Label ID="lblStatus" runat="server" /><br />
        <a id="hrefFirst" runat="server" onserverclick="ShowFirst">&lt;&lt;</a>
        <a id="hrefPrevious" runat="server" onserverclick="ShowPrevious">&lt;</a>
        <a id="hrefNext" runat="server" onserverclick="ShowNext">&gt;</a>
        <a id="hrefLast" runat="server" onserverclick="ShowLast">&gt;&gt;</a>
        &nbsp; <asp:Localize ID="Localize1" runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_Page %>" />:
        <asp:TextBox ID="txtGoToPage" runat="server" Width="40px" />
        <asp:Button ID="btnGoToPage" runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_Go %>" />
        <asp:Label ID="lblPageNoFound" runat="server" ForeColor="Red" Visible="false" Text="*" />
        <asp:Label ID="intCurrIndex" runat="server" Visible="false" />
        <asp:Label ID="intPageSize" runat="server" Visible="false" />
        <asp:Label ID="intRecordCount" runat="server" Visible="false" />
      </asp:Panel>
      <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
</asp:Content>
