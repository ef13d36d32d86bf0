<%@ Page Language="C#" AutoEventWireup="false" Inherits="Currencies, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblAdminHead" runat="server" Text="<%$ Resources:Resource, Admin_MasterPageAdmin_Currency %>" /></h1>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p><asp:Label ID="lblAdminSubHead" runat="server" />
        <asp:Label ID="lblSplit3" runat="server" Text="[ " />
        <asp:LinkButton ID="LinkButton1" runat="server" Text="<%$ Resources:Resource, Admin_Insert %>" />
        <asp:Label ID="lblSplit2" runat="server" Text=" ]" />
        <asp:LinkButton ID="LinkButton2" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" />
        <asp:Label ID="lblSplit1" runat="server" Visible="false" Text=" ]" /></p>
      <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="CurrencyID" AutoGenerateColumns="false" AllowPaging="true">
        <Columns>
          <asp:CommandField ShowSelectButton="true" SelectText="<%$ Resources:Resource, Admin_Select %>" />
          <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_Currencies_Name %>" />
          <asp:BoundField DataField="Code" HeaderText="<%$ Resources:Resource, Admin_Currencies_Code %>" />
          <asp:BoundField DataField="CurrencyValue" HeaderText="<%$ Resources:Resource, Admin_Currencies_Value %>" />
          <asp:BoundField DataField="CurrencyISO3" HeaderText="<%$ Resources:Resource, Admin_Currencies_Iso3 %>" />
        </Columns>
      </asp:GridView>
      <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
      <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="CurrencyID" AutoGenerateRows="false" Visible="false">
        <Fields>
          <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_Currencies_Name %>" />
          <asp:BoundField DataField="Code" HeaderText="<%$ Resources:Resource, Admin_Currencies_Code %>" />
          <asp:BoundField DataField="CurrencyValue" HeaderText="<%$ Resources:Resource, Admin_Currencies_Value %>" />
          <asp:BoundField DataField="CurrencyIso3" HeaderText="<%$ Resources:Resource, Admin_Currencies_Iso3 %>" />
          <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" ShowInsertButton="true" />
        </Fields>
      </asp:DetailsView>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [CurrencyID], [Name], [Code], [CurrencyValue], [CurrencyISO3] FROM [Catalog].[Currency] ORDER BY [Name]" />
  <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [CurrencyID], [Name], [Code], [CurrencyValue], [CurrencyISO3] AS [CurrencyIso3] FROM [Catalog].[Currency] WHERE [CurrencyID] = @CurrencyID"
    InsertCommand="INSERT INTO [Catalog].[Currency] ([Name], [Code], [CurrencyValue], [CurrencyISO3]) VALUES (@Name, @Code, @CurrencyValue, @CurrencyIso3)"
    UpdateCommand="UPDATE [Catalog].[Currency] SET [Name] = @Name, [Code] = @Code, [CurrencyValue] = @CurrencyValue, [CurrencyISO3] = @CurrencyIso3 WHERE [CurrencyID] = @CurrencyID"
    DeleteCommand="DELETE FROM [Catalog].[Currency] WHERE [CurrencyID] = @CurrencyID">
    <SelectParameters><asp:ControlParameter Name="CurrencyID" ControlID="GridView2" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
    <InsertParameters><asp:Parameter Name="Name" /><asp:Parameter Name="Code" /><asp:Parameter Name="CurrencyValue" Type="Decimal" /><asp:Parameter Name="CurrencyIso3" /></InsertParameters>
    <UpdateParameters><asp:Parameter Name="Name" /><asp:Parameter Name="Code" /><asp:Parameter Name="CurrencyValue" Type="Decimal" /><asp:Parameter Name="CurrencyIso3" /><asp:Parameter Name="CurrencyID" Type="Int32" /></UpdateParameters>
    <DeleteParameters><asp:Parameter Name="CurrencyID" Type="Int32" /></DeleteParameters>
  </asp:SqlDataSource>
</asp:Content>
