<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_NewsCategory, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblHead" runat="server" Text="<%$ Resources:Resource, Admin_NewsCategory_Header %>" /></h1>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p><asp:Label ID="lblSubHead" runat="server" Text="<%$ Resources:Resource, Admin_NewsCategory_SubHeader %>" />
        <asp:Label ID="lblSplit3" runat="server" Text="[ " />
        <asp:LinkButton ID="LinkButton1" runat="server" Text="<%$ Resources:Resource, Admin_Insert %>" />
        <asp:Label ID="lblSplit2" runat="server" Text=" | " />
        <asp:LinkButton ID="LinkButton2" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" />
        <asp:Label ID="lblSplit1" runat="server" Visible="false" Text=" | " />
        <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="NewsAdmin2.aspx" Text="<%$ Resources:Resource, Admin_NewsAdmin_Header %>" />
        <asp:Label ID="Label1" runat="server" Text=" ]" /></p>
      <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ID" AutoGenerateColumns="false" AllowPaging="true">
        <Columns>
          <asp:CommandField ShowSelectButton="true" SelectText="<%$ Resources:Resource, Admin_Edit %>" />
          <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_NewsCategory_Name %>" />
          <asp:TemplateField>
            <ItemTemplate><asp:LinkButton ID="lnkDelete" runat="server" CommandName="DeleteNewsCategory" CommandArgument='<%# Eval("ID") %>' Text="<%$ Resources:Resource, Admin_Delete %>" /></ItemTemplate>
          </asp:TemplateField>
        </Columns>
      </asp:GridView>
      <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
      <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="ID" AutoGenerateRows="false" Visible="false">
        <Fields>
          <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_NewsCategory_Name %>" />
          <asp:CommandField ShowEditButton="true" ShowInsertButton="true" />
        </Fields>
      </asp:DetailsView>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [Name] FROM [Settings].[NewsCategory] ORDER BY [Name]" />
  <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [Name] FROM [Settings].[NewsCategory] WHERE [ID] = @ID"
    InsertCommand="INSERT INTO [Settings].[NewsCategory] ([Name]) VALUES (@Name)"
    UpdateCommand="UPDATE [Settings].[NewsCategory] SET [Name] = @Name WHERE [ID] = @ID">
    <SelectParameters><asp:ControlParameter Name="ID" ControlID="GridView2" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
    <InsertParameters><asp:Parameter Name="Name" /></InsertParameters>
    <UpdateParameters><asp:Parameter Name="Name" /><asp:Parameter Name="ID" Type="Int32" /></UpdateParameters>
  </asp:SqlDataSource>
</asp:Content>
