<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_Country, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_Countries %>" /></h1>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p><asp:Label ID="lblCustomerName" runat="server" />
        <asp:Label ID="lblSplit3" runat="server" Text="[ " />
        <asp:LinkButton ID="LinkButton1" runat="server" Text="<%$ Resources:Resource, Admin_Insert %>" />
        <asp:Label ID="lblSplit2" runat="server" Text=" ]" />
        <asp:LinkButton ID="LinkButton2" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" />
        <asp:Label ID="lblSplit1" runat="server" Visible="false" Text=" ]" /></p>
      <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="CountryID" AutoGenerateColumns="false" AllowPaging="true">
        <Columns>
          <asp:CommandField ShowSelectButton="true" SelectText="<%$ Resources:Resource, Admin_Select %>" />
          <asp:BoundField DataField="CountryName" HeaderText="<%$ Resources:Resource, Admin_Country_Name %>" />
          <asp:BoundField DataField="CountryISO2" HeaderText="ISO2" />
          <asp:BoundField DataField="CountryISO3" HeaderText="ISO3" />
        </Columns>
      </asp:GridView>
      <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
      <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="CountryID" AutoGenerateRows="false" Visible="false">
        <Fields>
          <asp:BoundField DataField="CountryName" HeaderText="<%$ Resources:Resource, Admin_Country_Name %>" />
          <asp:BoundField DataField="CountryISO2" HeaderText="ISO2" />
          <asp:BoundField DataField="CountryISO3" HeaderText="ISO3" />
          <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" ShowInsertButton="true" />
        </Fields>
      </asp:DetailsView>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [CountryID], [CountryName], [CountryISO2], [CountryISO3] FROM [Customers].[Country] ORDER BY [CountryName]" />
  <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [CountryID], [CountryName], [CountryISO2], [CountryISO3] FROM [Customers].[Country] WHERE [CountryID] = @CountryID"
    InsertCommand="INSERT INTO [Customers].[Country] ([CountryName], [CountryISO2], [CountryISO3]) VALUES (@CountryName, @CountryISO2, @CountryISO3)"
    UpdateCommand="UPDATE [Customers].[Country] SET [CountryName] = @CountryName, [CountryISO2] = @CountryISO2, [CountryISO3] = @CountryISO3 WHERE [CountryID] = @CountryID"
    DeleteCommand="DELETE FROM [Customers].[Country] WHERE [CountryID] = @CountryID">
    <SelectParameters><asp:ControlParameter Name="CountryID" ControlID="GridView2" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
    <InsertParameters><asp:Parameter Name="CountryName" /><asp:Parameter Name="CountryISO2" /><asp:Parameter Name="CountryISO3" /></InsertParameters>
    <UpdateParameters><asp:Parameter Name="CountryName" /><asp:Parameter Name="CountryISO2" /><asp:Parameter Name="CountryISO3" /><asp:Parameter Name="CountryID" Type="Int32" /></UpdateParameters>
    <DeleteParameters><asp:Parameter Name="CountryID" Type="Int32" /></DeleteParameters>
  </asp:SqlDataSource>
</asp:Content>
