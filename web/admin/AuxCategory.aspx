<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_AuxCategory, 005_part" MasterPageFile="~/admin/Admin.master" ValidateRequest="false" %>
<%@ Register Assembly="FredCK.FCKeditorV2" Namespace="FredCK.FCKeditorV2" TagPrefix="FCKeditorV2" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblAdminHead" runat="server" Text="<%$ Resources:Resource, Admin_AuxCategory_lblMain %>" /></h1>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p><asp:Label ID="lblAdminSubHead" runat="server" Text="<%$ Resources:Resource, Admin_AuxCategory_lblSubMain %>" />
        <asp:Label ID="lblSplit3" runat="server" Text="[ " />
        <asp:LinkButton ID="lnkAdd" runat="server" Text="<%$ Resources:Resource, Admin_Insert %>" />
        <asp:Label ID="lblSplit2" runat="server" Text=" | " />
        <asp:LinkButton ID="lnkHide" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" />
        <asp:Label ID="lblSplit1" runat="server" Visible="false" Text=" | " />
        <asp:LinkButton ID="lnkGotoAux" runat="server" PostBackUrl="AuxPage.aspx" Text="<%$ Resources:Resource, Admin_AuxCategory_GotoAux %>" />
        <asp:Label ID="lblSplit4" runat="server" Text=" ]" /></p>
      <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ID" AutoGenerateColumns="false" AllowPaging="true">
        <Columns>
          <asp:CommandField ShowSelectButton="true" SelectText="<%$ Resources:Resource, Admin_Edit %>" />
          <asp:BoundField DataField="ID" HeaderText="ID" />
          <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_AuxCategory_Name %>" />
          <asp:BoundField DataField="SortOrder" HeaderText="<%$ Resources:Resource, Admin_AuxCategory_SortOrder %>" />
          <asp:CommandField ShowDeleteButton="true" DeleteText="<%$ Resources:Resource, Admin_Delete %>" />
        </Columns>
      </asp:GridView>
      <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
      <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="ID" AutoGenerateRows="false" Visible="false">
        <Fields>
          <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_AuxCategory_Name %>" />
          <asp:BoundField DataField="SortOrder" HeaderText="<%$ Resources:Resource, Admin_AuxCategory_SortOrder %>" />
          <asp:TemplateField>
            <ItemTemplate><%# Eval("Description") %></ItemTemplate>
            <EditItemTemplate>
              <asp:DropDownList ID="DropDownList1" runat="server" DataSourceID="SqlDataSource3" DataTextField="PageName" DataValueField="AuxPageID" />
              <asp:Button ID="btnTemplate" runat="server" OnClick="onTemplateClick" Text="<%$ Resources:Resource, Admin_HeadCmdTemplates %>" /><br />
              <FCKeditorV2:FCKeditor ID="FCKeditor1" runat="server" Width="600px" Height="200px" Value='<%# Bind("Description") %>' />
            </EditItemTemplate>
            <InsertItemTemplate>
              <asp:DropDownList ID="DropDownList1" runat="server" DataSourceID="SqlDataSource3" DataTextField="PageName" DataValueField="AuxPageID" />
              <asp:Button ID="btnTemplate" runat="server" OnClick="onTemplateClick" Text="<%$ Resources:Resource, Admin_HeadCmdTemplates %>" /><br />
              <FCKeditorV2:FCKeditor ID="FCKeditor1" runat="server" Width="600px" Height="200px" Value='<%# Bind("Description") %>' />
            </InsertItemTemplate>
          </asp:TemplateField>
          <asp:CommandField ShowEditButton="true" ShowInsertButton="true" />
        </Fields>
      </asp:DetailsView>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [Name], [SortOrder] FROM [Settings].[AuxCategory] ORDER BY [SortOrder], [Name]"
    DeleteCommand="DELETE FROM [Settings].[AuxCategory] WHERE [ID] = @ID">
    <DeleteParameters><asp:Parameter Name="ID" Type="Int32" /></DeleteParameters>
  </asp:SqlDataSource>
  <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [Name], [SortOrder], [Description] FROM [Settings].[AuxCategory] WHERE [ID] = @ID"
    InsertCommand="INSERT INTO [Settings].[AuxCategory] ([ID], [Name], [SortOrder], [Description]) SELECT ISNULL(MAX([ID]), 0) + 1, @Name, @SortOrder, @Description FROM [Settings].[AuxCategory]"
    UpdateCommand="UPDATE [Settings].[AuxCategory] SET [Name] = @Name, [SortOrder] = @SortOrder, [Description] = @Description WHERE [ID] = @ID">
    <SelectParameters><asp:ControlParameter Name="ID" ControlID="GridView1" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
    <InsertParameters><asp:Parameter Name="Name" /><asp:Parameter Name="SortOrder" Type="Int32" /><asp:Parameter Name="Description" /></InsertParameters>
    <UpdateParameters><asp:Parameter Name="Name" /><asp:Parameter Name="SortOrder" Type="Int32" /><asp:Parameter Name="Description" /><asp:Parameter Name="ID" Type="Int32" /></UpdateParameters>
  </asp:SqlDataSource>
  <asp:SqlDataSource ID="SqlDataSource3" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [AuxPageID], [PageName] FROM [Settings].[AuxPage] ORDER BY [PageName]" />
</asp:Content>
