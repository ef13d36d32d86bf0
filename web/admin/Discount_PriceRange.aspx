<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_Discount_PriceRange, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_Discount_PriceRange_Discount_PriceRange %>" /></h1>
  <p><asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_Discount_PriceRange_PluginModule %>" /></p>
  <p><asp:CheckBox ID="chkModuleEnabled" runat="server" Text="On" /> <asp:Button ID="btnSave" runat="server" Text="Save" /></p>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="ID" AutoGenerateColumns="false">
        <Columns>
          <asp:CommandField ShowSelectButton="true" SelectText="<%$ Resources:Resource, Admin_Select %>" />
          <asp:BoundField DataField="PriceRange" HeaderText="<%$ Resources:Resource, Admin_Discount_PriceRange_Discount_PriceRange %>" DataFormatString="{0:0.00}" />
          <asp:BoundField DataField="PercentDiscount" HeaderText="<%$ Resources:Resource, Admin_Discount_PriceRange_PercentDiscount %>" DataFormatString="{0:0.00}" />
        </Columns>
      </asp:GridView>
      <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
      <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource3" DataKeyNames="ID" AutoGenerateRows="false" DefaultMode="Insert" OnItemUpdating="DetailsView1_ItemUpdating">
        <Fields>
          <asp:BoundField DataField="PriceRange" HeaderText="<%$ Resources:Resource, Admin_Discount_PriceRange_Discount_PriceRange %>" DataFormatString="{0:0.00}" ApplyFormatInEditMode="true" />
          <asp:BoundField DataField="PercentDiscount" HeaderText="<%$ Resources:Resource, Admin_Discount_PriceRange_PercentDiscount %>" DataFormatString="{0:0.00}" ApplyFormatInEditMode="true" />
          <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" ShowInsertButton="true" />
        </Fields>
      </asp:DetailsView>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
  <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [PriceRange], [PercentDiscount] FROM [Order].[OrderPriceDiscount] ORDER BY [PriceRange]" />
  <asp:SqlDataSource ID="SqlDataSource3" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [PriceRange], [PercentDiscount] FROM [Order].[OrderPriceDiscount] WHERE [ID] = @ID"
    InsertCommand="INSERT INTO [Order].[OrderPriceDiscount] ([PriceRange], [PercentDiscount]) VALUES (@PriceRange, @PercentDiscount)"
    UpdateCommand="UPDATE [Order].[OrderPriceDiscount] SET [PriceRange] = @PriceRange, [PercentDiscount] = @PercentDiscount WHERE [ID] = @ID"
    DeleteCommand="DELETE FROM [Order].[OrderPriceDiscount] WHERE [ID] = @ID">
    <SelectParameters><asp:ControlParameter Name="ID" ControlID="GridView2" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
    <InsertParameters><asp:Parameter Name="PriceRange" Type="Decimal" /><asp:Parameter Name="PercentDiscount" Type="Decimal" /></InsertParameters>
    <UpdateParameters><asp:Parameter Name="PriceRange" Type="Decimal" /><asp:Parameter Name="PercentDiscount" Type="Decimal" /><asp:Parameter Name="ID" Type="Int32" /></UpdateParameters>
    <DeleteParameters><asp:Parameter Name="ID" Type="Int32" /></DeleteParameters>
  </asp:SqlDataSource>
</asp:Content>
