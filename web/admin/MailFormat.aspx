<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_MailFormat, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblAdminHead" runat="server" Text="<%$ Resources:Resource, Admin_MailFormat_Header %>" /></h1>
  <p><asp:Label ID="lblAdminSubHead" runat="server" Text="<%$ Resources:Resource, Admin_MailFormat_SubHeader %>" /></p>
  <p><asp:Label ID="lblSplit3" runat="server" Text="[ " />
    <asp:LinkButton ID="lnkAdd" runat="server" Text="<%$ Resources:Resource, Admin_Insert %>" />
    <asp:Label ID="lblSplit2" runat="server" Text=" ]" />
    <asp:LinkButton ID="lnkHide" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" />
    <asp:Label ID="lblSplit1" runat="server" Visible="false" Text=" ]" />
    <asp:LinkButton ID="LinkButton1" runat="server" PostBackUrl="SendMessage.aspx" Text="<%$ Resources:Resource, Admin_MailFormat_SendMessages %>" />
    <asp:Label ID="lblSplit4" runat="server" /></p>
  <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ID" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
    <Columns>
      <asp:CommandField ShowSelectButton="true" SelectText="<%$ Resources:Resource, Admin_Edit %>" />
      <asp:BoundField DataField="FormatName" HeaderText="<%$ Resources:Resource, Admin_MailFormat_Name %>" />
      <asp:BoundField DataField="TypeName" HeaderText="<%$ Resources:Resource, Admin_MailFormat_Type %>" />
      <asp:BoundField DataField="SortOrder" HeaderText="<%$ Resources:Resource, Admin_MailFormat_Sort %>" />
      <asp:CheckBoxField DataField="Enabled" HeaderText="<%$ Resources:Resource, Admin_MailFormat_Active %>" />
      <asp:CommandField ShowDeleteButton="true" DeleteText="<%$ Resources:Resource, Admin_Delete %>" />
    </Columns>
  </asp:GridView>
  <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
  <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="ID" AutoGenerateRows="false" Visible="false">
    <Fields>
      <asp:BoundField DataField="FormatName" HeaderText="<%$ Resources:Resource, Admin_MailFormat_Name %>" />
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_MailFormat_Type %>">
        <ItemTemplate><%# Eval("FormatType") %></ItemTemplate>
        <EditItemTemplate>
          <asp:DropDownList ID="DropDownList2" runat="server" DataSourceID="SqlDataSource3" DataTextField="TypeName" DataValueField="ID"
            SelectedValue='<%# Bind("FormatType") %>' AutoPostBack="true" OnSelectedIndexChanged="DropDownList1_SelectedIndexChanged" /><br />
          <asp:TextBox ID="txtIncludedTEG" runat="server" TextMode="MultiLine" Rows="3" Columns="60" ReadOnly="true" />
        </EditItemTemplate>
        <InsertItemTemplate>
          <asp:DropDownList ID="DropDownList2" runat="server" DataSourceID="SqlDataSource3" DataTextField="TypeName" DataValueField="ID"
            SelectedValue='<%# Bind("FormatType") %>' AutoPostBack="true" OnSelectedIndexChanged="DropDownList1_SelectedIndexChanged" /><br />
          <asp:TextBox ID="txtIncludedTEG" runat="server" TextMode="MultiLine" Rows="3" Columns="60" ReadOnly="true" />
        </InsertItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_MailFormat_Text %>">
        <ItemTemplate><%# Eval("FormatText") %></ItemTemplate>
        <EditItemTemplate><asp:TextBox ID="txtFormatText" runat="server" TextMode="MultiLine" Rows="12" Columns="70" Text='<%# Bind("FormatText") %>' /></EditItemTemplate>
        <InsertItemTemplate><asp:TextBox ID="txtFormatText" runat="server" TextMode="MultiLine" Rows="12" Columns="70" Text='<%# Bind("FormatText") %>' /></InsertItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_MailFormat_Sort %>">
        <ItemTemplate><%# Eval("SortOrder") %></ItemTemplate>
        <EditItemTemplate><asp:TextBox ID="txtSortOrderItemTemplate" runat="server" Columns="5" Text='<%# Bind("SortOrder") %>' /></EditItemTemplate>
        <InsertItemTemplate><asp:TextBox ID="txtSortOrderItemTemplate" runat="server" Columns="5" Text='<%# Bind("SortOrder") %>' /></InsertItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_MailFormat_Active %>">
        <ItemTemplate><%# Eval("Enabled") %></ItemTemplate>
        <EditItemTemplate><asp:CheckBox ID="chkEnable" runat="server" Checked='<%# Bind("Enabled") %>' /></EditItemTemplate>
        <InsertItemTemplate><asp:CheckBox ID="chkEnable" runat="server" Checked='<%# Bind("Enabled") %>' /></InsertItemTemplate>
      </asp:TemplateField>
      <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" ShowInsertButton="true" />
    </Fields>
  </asp:DetailsView>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [Settings].[MailFormat].[ID], [Settings].[MailFormat].[FormatName], [Settings].[MailFormatType].[TypeName], [Settings].[MailFormat].[SortOrder], [Settings].[MailFormat].[Enabled] FROM [Settings].[MailFormat] LEFT JOIN [Settings].[MailFormatType] ON [Settings].[MailFormatType].[ID] = [Settings].[MailFormat].[FormatType] ORDER BY [Settings].[MailFormat].[SortOrder]"
    DeleteCommand="DELETE FROM [Settings].[MailFormat] WHERE [ID] = @ID">
    <DeleteParameters><asp:Parameter Name="ID" Type="Int32" /></DeleteParameters>
  </asp:SqlDataSource>
  <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [FormatName], [FormatType], [FormatText], [SortOrder], [Enabled] FROM [Settings].[MailFormat] WHERE [ID] = @ID"
    InsertCommand="INSERT INTO [Settings].[MailFormat] ([FormatName], [FormatType], [FormatText], [SortOrder], [Enabled]) VALUES (@FormatName, @FormatType, @FormatText, @SortOrder, @Enabled)"
    UpdateCommand="UPDATE [Settings].[MailFormat] SET [FormatName] = @FormatName, [FormatType] = @FormatType, [FormatText] = @FormatText, [SortOrder] = @SortOrder, [Enabled] = @Enabled WHERE [ID] = @ID"
    DeleteCommand="DELETE FROM [Settings].[MailFormat] WHERE [ID] = @ID">
    <SelectParameters><asp:ControlParameter Name="ID" ControlID="GridView1" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
    <InsertParameters><asp:Parameter Name="FormatName" /><asp:Parameter Name="FormatType" Type="Int32" /><asp:Parameter Name="FormatText" /><asp:Parameter Name="SortOrder" Type="Int32" /><asp:Parameter Name="Enabled" Type="Boolean" /></InsertParameters>
    <UpdateParameters><asp:Parameter Name="FormatName" /><asp:Parameter Name="FormatType" Type="Int32" /><asp:Parameter Name="FormatText" /><asp:Parameter Name="SortOrder" Type="Int32" /><asp:Parameter Name="Enabled" Type="Boolean" /><asp:Parameter Name="ID" Type="Int32" /></UpdateParameters>
    <DeleteParameters><asp:Parameter Name="ID" Type="Int32" /></DeleteParameters>
  </asp:SqlDataSource>
  <asp:SqlDataSource ID="SqlDataSource3" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [TypeName] FROM [Settings].[MailFormatType] ORDER BY [SortOrder]" />
</asp:Content>
