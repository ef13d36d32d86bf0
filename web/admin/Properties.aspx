<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_Properties, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="ContentProperties" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h2><asp:Label ID="lblPropertiesHead" runat="server" Text="<%$ Resources:Resource, Admin_Properties_Header %>" /></h2>
  <asp:Label ID="lblPropertiesNameSubHead" runat="server" Text="<%$ Resources:Resource, Admin_Properties_SubHeader %>" />
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p>
        <asp:Label ID="Label1" runat="server" Text="" />
        <asp:LinkButton ID="LinkButton1" runat="server" CssClass="Link" Text="<%$ Resources:Resource, Admin_HeadCmdInsert %>" />
        <asp:Label ID="lblSplit2" runat="server" Text=" | " />
        <asp:Label ID="lblSplit1" runat="server" Text=" | " Visible="false" />
        <asp:LinkButton ID="LinkButton2" runat="server" CssClass="Link" Visible="false" CausesValidation="false" Text="X" />
      </p>
      <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
      <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource3" DataKeyNames="ID" AutoGenerateColumns="false" AllowPaging="true" PageSize="20" CellPadding="4">
        <Columns>
          <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_Properties_Name %>" />
          <asp:CommandField ShowSelectButton="true" />
          <asp:TemplateField>
            <ItemTemplate><asp:LinkButton ID="lnkDelete" runat="server" CssClass="Link" CommandName="DeletePropertyByID" CommandArgument='<%# Eval("ID") %>' OnClientClick="return confirm('OK?');" Text="[x]" /></ItemTemplate>
          </asp:TemplateField>
        </Columns>
      </asp:GridView>
      <asp:SqlDataSource ID="SqlDataSource3" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [ID], [Name] FROM [Catalog].[Property] ORDER BY [Name]" />
      <asp:DetailsView ID="DetailsView2" runat="server" DataSourceID="SqlDataSource4" DataKeyNames="ID" AutoGenerateRows="false" DefaultMode="Edit" Visible="false">
        <Fields>
          <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_Properties_Name %>">
            <ItemTemplate><%# Eval("Name") %></ItemTemplate>
            <EditItemTemplate>
              <asp:TextBox ID="txtName" runat="server" Text='<%# Bind("Name") %>' />
              <asp:RequiredFieldValidator ID="rfvName" runat="server" ControlToValidate="txtName" ValidationGroup="property" ForeColor="Red" Display="Dynamic" ErrorMessage="<%$ Resources:Resource, Admin_Properties_NoPropertyName %>" />
            </EditItemTemplate>
            <InsertItemTemplate>
              <asp:TextBox ID="txtName" runat="server" Text='<%# Bind("Name") %>' />
              <asp:RequiredFieldValidator ID="rfvName" runat="server" ControlToValidate="txtName" ValidationGroup="property" ForeColor="Red" Display="Dynamic" ErrorMessage="<%$ Resources:Resource, Admin_Properties_NoName %>" />
            </InsertItemTemplate>
          </asp:TemplateField>
          <asp:CommandField ShowEditButton="true" ShowInsertButton="true" ValidationGroup="property" />
        </Fields>
      </asp:DetailsView>
      <asp:SqlDataSource ID="SqlDataSource4" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [ID], [Name] FROM [Catalog].[Property] WHERE [ID] = @ID"
        InsertCommand="INSERT INTO [Catalog].[Property] ([Name]) VALUES (@Name)"
        UpdateCommand="UPDATE [Catalog].[Property] SET [Name] = @Name WHERE [ID] = @ID">
        <SelectParameters><asp:ControlParameter Name="ID" ControlID="GridView1" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
        <InsertParameters><asp:Parameter Name="Name" Type="String" /></InsertParameters>
        <UpdateParameters>
          <asp:Parameter Name="Name" Type="String" />
          <asp:Parameter Name="ID" Type="Int32" />
        </UpdateParameters>
      </asp:SqlDataSource>
    </ContentTemplate>
  </asp:UpdatePanel>
</asp:Content>
