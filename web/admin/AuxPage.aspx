<%@ Page Language="C#" AutoEventWireup="false" Inherits="AuxPage, 005_part" MasterPageFile="~/admin/Admin.master" ValidateRequest="false" %>
<%@ Register Assembly="FredCK.FCKeditorV2" Namespace="FredCK.FCKeditorV2" TagPrefix="FCKeditorV2" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <script type="text/javascript">
    // Enter in the page-number box presses the go button (Page_Load wires it to onkeypress).
    function clickButton(e, buttonId) {
      if ((e.keyCode || e.which) != 13) return true;
      document.getElementById(buttonId).click();
      return false;
    }
  </script>
  <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_AuxPage_lblMain %>" /></h1>
  <p><asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_AuxPage_lblSubMain %>" />
    [ <asp:LinkButton ID="lnkAdd" runat="server" Text="<%$ Resources:Resource, Admin_Insert %>" /> |
    <asp:LinkButton ID="lnkGoToCategory" runat="server" PostBackUrl="AuxCategory.aspx" Text="<%$ Resources:Resource, Admin_AuxPage_GoToCategory %>" /> ]</p>
  <p><asp:Localize ID="Localize1" runat="server" Text="<%$ Resources:Resource, Admin_AuxPage_Filter %>" />
    <asp:DropDownList ID="DropDownList1" runat="server" AutoPostBack="true" OnSelectedIndexChanged="DropDownList1_SelectedIndexChanged" />
    &nbsp; <asp:Localize ID="Localize2" runat="server" Text="<%$ Resources:Resource, Admin_AuxPage_EditByID %>" />
    <asp:TextBox ID="txtPageID" runat="server" Columns="6" />
    <asp:Button ID="btnToGoAuxID" runat="server" Text="<%$ Resources:Resource, Admin_AuxPage_GoToID %>" />
    <span id="spAuxFoundNotification" runat="server" style="color: red"></span></p>
  <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource3" DataKeyNames="AuxPageID" AutoGenerateColumns="false" AllowPaging="true" AllowSorting="true"
    EmptyDataText="<%$ Resources:Resource, Admin_AuxPage_EmptyDataPage %>">
    <Columns>
      <%-- Template fields: the grid is bound twice in one request (Page_Load, then after a change), which Mono's bound and link fields can't do. --%>
      <asp:TemplateField><ItemTemplate><a href='AuxPage.aspx?ID=<%# Eval("PsyID") %>'><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Edit %>" /></a></ItemTemplate></asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_AuxPage_PsyPageID %>" SortExpression="PsyID"><ItemTemplate><%# Eval("PsyID") %></ItemTemplate></asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_AuxPage_PageName %>" SortExpression="PageName">
        <ItemTemplate><a href='../Design1/ViewAux.aspx?ID=<%# Eval("AuxPageID") %>' target="_blank"><%# Eval("PageName") %></a></ItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_AuxPage_AuxCategory %>" SortExpression="Name"><ItemTemplate><%# Eval("Name") %></ItemTemplate></asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_AuxPage_InternalName %>"><ItemTemplate><%# Eval("InternalName") %></ItemTemplate></asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_AuxPage_AuxSortOrder %>" SortExpression="SortOrder"><ItemTemplate><%# Eval("SortOrder") %></ItemTemplate></asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_ModifyDate %>" SortExpression="ModifyDate"><ItemTemplate><%# Eval("ModifyDate") %></ItemTemplate></asp:TemplateField>
      <asp:CommandField ShowDeleteButton="true" DeleteText="<%$ Resources:Resource, Admin_Delete %>" />
    </Columns>
  </asp:GridView>
  <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
  <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="AuxPageID" AutoGenerateRows="false" Visible="false">
    <Fields>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_AuxPage_PsyPageID %>">
        <ItemTemplate><%# Eval("PsyID") %></ItemTemplate>
        <EditItemTemplate><asp:TextBox ID="txtNextID2" runat="server" Columns="6" Text='<%# Bind("PsyID") %>' /></EditItemTemplate>
        <InsertItemTemplate><asp:TextBox ID="txtNextID2" runat="server" Columns="6" Text='<%# Bind("PsyID") %>' /></InsertItemTemplate>
      </asp:TemplateField>
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_AuxPage_AuxCategory %>">
        <ItemTemplate><%# Eval("AuxCategory") %></ItemTemplate>
        <EditItemTemplate><asp:DropDownList ID="DropDownList2" runat="server" DataSourceID="SqlDataSource4" DataTextField="Name" DataValueField="ID" SelectedValue='<%# Bind("AuxCategory") %>' /></EditItemTemplate>
        <InsertItemTemplate><asp:DropDownList ID="DropDownList2" runat="server" DataSourceID="SqlDataSource4" DataTextField="Name" DataValueField="ID" SelectedValue='<%# Bind("AuxCategory") %>' /></InsertItemTemplate>
      </asp:TemplateField>
      <asp:BoundField DataField="PageName" HeaderText="<%$ Resources:Resource, Admin_AuxPage_PageName %>" />
      <asp:BoundField DataField="PageTitle" HeaderText="<%$ Resources:Resource, Admin_AuxPage_Title %>" />
      <asp:BoundField DataField="InternalName" HeaderText="<%$ Resources:Resource, Admin_AuxPage_InternalName %>" />
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_AuxPage_Text %>">
        <ItemTemplate><%# Eval("PageText") %></ItemTemplate>
        <EditItemTemplate><FCKeditorV2:FCKeditor ID="FCKeditor1" runat="server" Width="600px" Height="250px" Value='<%# Bind("PageText") %>' /></EditItemTemplate>
        <InsertItemTemplate><FCKeditorV2:FCKeditor ID="FCKeditor1" runat="server" Width="600px" Height="250px" Value='<%# Bind("PageText") %>' /></InsertItemTemplate>
      </asp:TemplateField>
      <asp:BoundField DataField="AuxMetaKeyWords" HeaderText="<%$ Resources:Resource, Admin_AuxPage_MetaKeyWords %>" />
      <asp:BoundField DataField="AuxMetaKeyDescription" HeaderText="<%$ Resources:Resource, Admin_AuxPage_MetaDescription %>" />
      <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_AuxPage_IndexAtSiteMap %>">
        <ItemTemplate><%# Eval("IndexAtSiteMap") %></ItemTemplate>
        <EditItemTemplate><asp:CheckBox ID="chkIndexAtSiteMap" runat="server" Checked='<%# Bind("IndexAtSiteMap") %>' /></EditItemTemplate>
        <InsertItemTemplate><asp:CheckBox ID="chkIndexAtSiteMap" runat="server" Checked='<%# Bind("IndexAtSiteMap") %>' /></InsertItemTemplate>
      </asp:TemplateField>
      <asp:BoundField DataField="SortOrder" HeaderText="<%$ Resources:Resource, Admin_AuxPage_AuxSortOrder %>" />
      <asp:CommandField ShowEditButton="true" ShowInsertButton="true" />
    </Fields>
  </asp:DetailsView>
  <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [AuxPageID], [PsyID], [AuxCategory], [PageName], [PageTitle], [PageText], [InternalName], [AuxMetaKeyWords], [AuxMetaKeyDescription], [IndexAtSiteMap], [SortOrder] FROM [Settings].[AuxPage] WHERE CAST([PsyID] AS nvarchar(12)) = @ID"
    InsertCommand="INSERT INTO [Settings].[AuxPage] ([PsyID], [AuxCategory], [PageName], [PageTitle], [PageText], [InternalName], [AuxMetaKeyWords], [AuxMetaKeyDescription], [IndexAtSiteMap], [SortOrder], [ModifyDate]) VALUES (@PsyID, @AuxCategory, @PageName, @PageTitle, @PageText, @InternalName, @AuxMetaKeyWords, @AuxMetaKeyDescription, @IndexAtSiteMap, @SortOrder, GETDATE())"
    UpdateCommand="UPDATE [Settings].[AuxPage] SET [PsyID] = @PsyID, [AuxCategory] = @AuxCategory, [PageName] = @PageName, [PageTitle] = @PageTitle, [PageText] = @PageText, [InternalName] = @InternalName, [AuxMetaKeyWords] = @AuxMetaKeyWords, [AuxMetaKeyDescription] = @AuxMetaKeyDescription, [IndexAtSiteMap] = @IndexAtSiteMap, [SortOrder] = @SortOrder, [ModifyDate] = GETDATE() WHERE [AuxPageID] = @AuxPageID">
    <SelectParameters><asp:QueryStringParameter Name="ID" QueryStringField="ID" Type="String" /></SelectParameters>
    <InsertParameters>
      <asp:Parameter Name="PsyID" Type="Int32" /><asp:Parameter Name="AuxCategory" Type="Int32" /><asp:Parameter Name="PageName" /><asp:Parameter Name="PageTitle" />
      <asp:Parameter Name="PageText" /><asp:Parameter Name="InternalName" /><asp:Parameter Name="AuxMetaKeyWords" /><asp:Parameter Name="AuxMetaKeyDescription" />
      <asp:Parameter Name="IndexAtSiteMap" Type="Boolean" /><asp:Parameter Name="SortOrder" Type="Int32" />
    </InsertParameters>
    <UpdateParameters>
      <asp:Parameter Name="PsyID" Type="Int32" /><asp:Parameter Name="AuxCategory" Type="Int32" /><asp:Parameter Name="PageName" /><asp:Parameter Name="PageTitle" />
      <asp:Parameter Name="PageText" /><asp:Parameter Name="InternalName" /><asp:Parameter Name="AuxMetaKeyWords" /><asp:Parameter Name="AuxMetaKeyDescription" />
      <asp:Parameter Name="IndexAtSiteMap" Type="Boolean" /><asp:Parameter Name="SortOrder" Type="Int32" /><asp:Parameter Name="AuxPageID" Type="Int32" />
    </UpdateParameters>
  </asp:SqlDataSource>
  <asp:SqlDataSource ID="SqlDataSource2_bak" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>" />
  <asp:SqlDataSource ID="SqlDataSource3" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    DeleteCommand="DELETE FROM [Settings].[AuxPage] WHERE [AuxPageID] = @AuxPageID">
    <DeleteParameters><asp:Parameter Name="AuxPageID" Type="Int32" /></DeleteParameters>
  </asp:SqlDataSource>
  <asp:SqlDataSource ID="SqlDataSource4" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [Name] FROM [Settings].[AuxCategory] ORDER BY [SortOrder], [Name]" />
</asp:Content>
