<%@ Page Language="C#" AutoEventWireup="false" Inherits="ShippingMethod, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_ShippingMethod_Header %>" /></h1>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p><asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_ShippingMethod_SubHeader %>" />
        <asp:Label ID="lblSplit3" runat="server" Text="[ " />
        <asp:LinkButton ID="LinkButton1" runat="server" Text="<%$ Resources:Resource, Admin_Insert %>" />
        <asp:Label ID="lblSplit2" runat="server" Text=" ]" />
        <asp:LinkButton ID="LinkButton2" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" />
        <asp:Label ID="lblSplit1" runat="server" Visible="false" Text=" ]" /></p>
      <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSourceGridView" DataKeyNames="ShippingMethodID" AutoGenerateColumns="false">
        <Columns>
          <asp:CommandField ShowSelectButton="true" SelectText="<%$ Resources:Resource, Admin_Select %>" />
          <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Name %>" />
          <asp:BoundField DataField="Description" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Description %>" />
          <asp:BoundField DataField="ModuleName" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Type %>" />
          <asp:CheckBoxField DataField="Enabled" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Active %>" />
          <asp:BoundField DataField="OrderIndex" HeaderText="#" />
        </Columns>
      </asp:GridView>
      <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
      <asp:DetailsView ID="DetailsView2" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ShippingMethodID" AutoGenerateRows="false" Visible="false">
        <Fields>
          <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Name %>" />
          <asp:BoundField DataField="Description" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Description %>" />
          <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Type %>">
            <ItemTemplate><%# Eval("ModuleName") %></ItemTemplate>
            <EditItemTemplate><asp:DropDownList ID="ddlModule" runat="server" DataSourceID="SqlDataSource2" DataTextField="Name" DataValueField="ModuleID" SelectedValue='<%# Bind("ShippingModuleID") %>' /></EditItemTemplate>
            <InsertItemTemplate><asp:DropDownList ID="ddlModule" runat="server" DataSourceID="SqlDataSource2" DataTextField="Name" DataValueField="ModuleID" SelectedValue='<%# Bind("ShippingModuleID") %>' /></InsertItemTemplate>
          </asp:TemplateField>
          <asp:CheckBoxField DataField="Enabled" HeaderText="<%$ Resources:Resource, Admin_ShippingMethod_Active %>" />
          <asp:BoundField DataField="OrderIndex" HeaderText="#" />
          <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" ShowInsertButton="true" />
        </Fields>
      </asp:DetailsView>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
  <asp:SqlDataSource ID="SqlDataSourceGridView" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [Order].[ShippingMethod].[ShippingMethodID], [Order].[ShippingMethod].[Name], [Order].[ShippingMethod].[Description], [Settings].[ShippingModule].[Name] AS ModuleName, [Order].[ShippingMethod].[Enabled], [Order].[ShippingMethod].[OrderIndex] FROM [Order].[ShippingMethod] LEFT JOIN [Settings].[ShippingModule] ON [Settings].[ShippingModule].[ModuleID] = [Order].[ShippingMethod].[ShippingModuleID] ORDER BY [Order].[ShippingMethod].[OrderIndex]" />
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [Order].[ShippingMethod].[ShippingMethodID], [Order].[ShippingMethod].[Name], [Order].[ShippingMethod].[Description], [Order].[ShippingMethod].[ShippingModuleID], [Settings].[ShippingModule].[Name] AS ModuleName, [Order].[ShippingMethod].[Enabled], [Order].[ShippingMethod].[OrderIndex] FROM [Order].[ShippingMethod] LEFT JOIN [Settings].[ShippingModule] ON [Settings].[ShippingModule].[ModuleID] = [Order].[ShippingMethod].[ShippingModuleID] WHERE [Order].[ShippingMethod].[ShippingMethodID] = @ShippingMethodID"
    InsertCommand="INSERT INTO [Order].[ShippingMethod] ([Name], [Description], [ShippingModuleID], [Enabled], [OrderIndex]) VALUES (@Name, @Description, @ShippingModuleID, @Enabled, ISNULL(@OrderIndex, 0))"
    UpdateCommand="UPDATE [Order].[ShippingMethod] SET [Name] = @Name, [Description] = @Description, [ShippingModuleID] = @ShippingModuleID, [Enabled] = @Enabled, [OrderIndex] = ISNULL(@OrderIndex, 0) WHERE [ShippingMethodID] = @ShippingMethodID"
    DeleteCommand="DELETE FROM [Order].[ShippingMethod] WHERE [ShippingMethodID] = @ShippingMethodID">
    <SelectParameters><asp:ControlParameter Name="ShippingMethodID" ControlID="GridView1" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
    <InsertParameters><asp:Parameter Name="Name" /><asp:Parameter Name="Description" /><asp:Parameter Name="ShippingModuleID" Type="Int32" /><asp:Parameter Name="Enabled" Type="Boolean" /><asp:Parameter Name="OrderIndex" Type="Int32" /></InsertParameters>
    <UpdateParameters><asp:Parameter Name="Name" /><asp:Parameter Name="Description" /><asp:Parameter Name="ShippingModuleID" Type="Int32" /><asp:Parameter Name="Enabled" Type="Boolean" /><asp:Parameter Name="OrderIndex" Type="Int32" /><asp:Parameter Name="ShippingMethodID" Type="Int32" /></UpdateParameters>
    <DeleteParameters><asp:Parameter Name="ShippingMethodID" Type="Int32" /></DeleteParameters>
  </asp:SqlDataSource>
  <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ModuleID], [Name] FROM [Settings].[ShippingModule] ORDER BY [OrderIndex]" />
</asp:Content>
