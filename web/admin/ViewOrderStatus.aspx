<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_ViewOrderStatus, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_Status %>" /></h1>
  <p><asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_OrderSearch_SubHeader %>" />
    <asp:Label ID="lblSplit3" runat="server" Visible="false" />
    <asp:LinkButton ID="LinkButton1" runat="server" Visible="false" />
    <asp:Label ID="lblSplit2" runat="server" Visible="false" />
    <asp:LinkButton ID="LinkButton2" runat="server" Visible="false" />
    <asp:Label ID="lblSplit1" runat="server" Visible="false" /></p>
  <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="OrderStatusID" AutoGenerateColumns="false">
    <Columns>
      <asp:CommandField ShowEditButton="true" EditText="<%$ Resources:Resource, Admin_Edit %>" />
      <asp:BoundField DataField="OrderStatusID" HeaderText="ID" ReadOnly="true" />
      <asp:BoundField DataField="StatusName" HeaderText="<%$ Resources:Resource, Admin_OrderSearch_Status %>" />
    </Columns>
  </asp:GridView>
  <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [OrderStatusID], [StatusName] FROM [Order].[OrderStatus] ORDER BY [OrderStatusID]"
    UpdateCommand="UPDATE [Order].[OrderStatus] SET [StatusName] = @StatusName WHERE [OrderStatusID] = @OrderStatusID">
    <UpdateParameters><asp:Parameter Name="StatusName" /><asp:Parameter Name="OrderStatusID" Type="Int32" /></UpdateParameters>
  </asp:SqlDataSource>
</asp:Content>
