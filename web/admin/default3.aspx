<%@ Page Language="C#" AutoEventWireup="false" Inherits="Default3, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethod_Header %>" /></h1>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p><asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_PaymentMethod_SubHeader %>" />
        <asp:Label ID="lblSplit3" runat="server" Text="[ " />
        <asp:LinkButton ID="LinkButton1" runat="server" Text="<%$ Resources:Resource, Admin_Insert %>" />
        <asp:Label ID="lblSplit2" runat="server" Text=" ]" />
        <asp:LinkButton ID="LinkButton2" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" />
        <asp:Label ID="lblSplit1" runat="server" Visible="false" Text=" ]" /></p>
      <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="PaymentTypeID" AutoGenerateColumns="false">
        <Columns>
          <asp:CommandField ShowSelectButton="true" SelectText="<%$ Resources:Resource, Admin_Select %>" />
          <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_PaymentMethod_Name %>" />
          <asp:BoundField DataField="Description" HeaderText="<%$ Resources:Resource, Admin_PaymentMethod_Description %>" />
          <asp:BoundField DataField="ModuleName" HeaderText="<%$ Resources:Resource, Admin_PaymentMethod_Type %>" />
          <asp:CheckBoxField DataField="Enabled" HeaderText="<%$ Resources:Resource, Admin_PaymentMethod_Active %>" />
          <asp:BoundField DataField="OrderIndex" HeaderText="#" />
        </Columns>
      </asp:GridView>
      <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
      <asp:DetailsView ID="DetailsView2" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="PaymentTypeID" AutoGenerateRows="false" Visible="false">
        <Fields>
          <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_PaymentMethod_Name %>" />
          <asp:BoundField DataField="Description" HeaderText="<%$ Resources:Resource, Admin_PaymentMethod_Description %>" />
          <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_PaymentMethod_Type %>">
            <ItemTemplate><%# Eval("ModuleName") %></ItemTemplate>
            <EditItemTemplate><asp:DropDownList ID="ddlModule" runat="server" DataSourceID="SqlDataSource3" DataTextField="Name" DataValueField="ModuleID" SelectedValue='<%# Bind("PaymentModuleID") %>' /></EditItemTemplate>
            <InsertItemTemplate><asp:DropDownList ID="ddlModule" runat="server" DataSourceID="SqlDataSource3" DataTextField="Name" DataValueField="ModuleID" SelectedValue='<%# Bind("PaymentModuleID") %>' /></InsertItemTemplate>
          </asp:TemplateField>
          <asp:CheckBoxField DataField="Enabled" HeaderText="<%$ Resources:Resource, Admin_PaymentMethod_Active %>" />
          <asp:BoundField DataField="OrderIndex" HeaderText="#" />
          <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" ShowInsertButton="true" />
        </Fields>
      </asp:DetailsView>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [Order].[PaymentType].[PaymentTypeID], [Order].[PaymentType].[Name], [Order].[PaymentType].[Description], [Settings].[PaymentModule].[Name] AS ModuleName, [Order].[PaymentType].[Enabled], [Order].[PaymentType].[OrderIndex] FROM [Order].[PaymentType] LEFT JOIN [Settings].[PaymentModule] ON [Settings].[PaymentModule].[ModuleID] = [Order].[PaymentType].[PaymentModuleID] ORDER BY [Order].[PaymentType].[OrderIndex]" />
  <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [Order].[PaymentType].[PaymentTypeID], [Order].[PaymentType].[Name], [Order].[PaymentType].[Description], [Order].[PaymentType].[PaymentModuleID], [Settings].[PaymentModule].[Name] AS ModuleName, [Order].[PaymentType].[Enabled], [Order].[PaymentType].[OrderIndex] FROM [Order].[PaymentType] LEFT JOIN [Settings].[PaymentModule] ON [Settings].[PaymentModule].[ModuleID] = [Order].[PaymentType].[PaymentModuleID] WHERE [Order].[PaymentType].[PaymentTypeID] = @PaymentTypeID"
    InsertCommand="INSERT INTO [Order].[PaymentType] ([Name], [Description], [PaymentModuleID], [Enabled], [OrderIndex]) VALUES (@Name, @Description, @PaymentModuleID, @Enabled, ISNULL(@OrderIndex, 0))"
    UpdateCommand="UPDATE [Order].[PaymentType] SET [Name] = @Name, [Description] = @Description, [PaymentModuleID] = @PaymentModuleID, [Enabled] = @Enabled, [OrderIndex] = ISNULL(@OrderIndex, 0) WHERE [PaymentTypeID] = @PaymentTypeID"
    DeleteCommand="DELETE FROM [Order].[PaymentType] WHERE [PaymentTypeID] = @PaymentTypeID">
    <SelectParameters><asp:ControlParameter Name="PaymentTypeID" ControlID="GridView1" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
    <InsertParameters><asp:Parameter Name="Name" /><asp:Parameter Name="Description" /><asp:Parameter Name="PaymentModuleID" Type="Int32" /><asp:Parameter Name="Enabled" Type="Boolean" /><asp:Parameter Name="OrderIndex" Type="Int32" /></InsertParameters>
    <UpdateParameters><asp:Parameter Name="Name" /><asp:Parameter Name="Description" /><asp:Parameter Name="PaymentModuleID" Type="Int32" /><asp:Parameter Name="Enabled" Type="Boolean" /><asp:Parameter Name="OrderIndex" Type="Int32" /><asp:Parameter Name="PaymentTypeID" Type="Int32" /></UpdateParameters>
    <DeleteParameters><asp:Parameter Name="PaymentTypeID" Type="Int32" /></DeleteParameters>
  </asp:SqlDataSource>
  <asp:SqlDataSource ID="SqlDataSource3" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ModuleID], [Name] FROM [Settings].[PaymentModule] ORDER BY [OrderIndex]" />
</asp:Content>
