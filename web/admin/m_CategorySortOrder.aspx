<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_m_CategorySortOrder, 006_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server"><meta http-equiv="Content-Type" content="text/html; charset=utf-8" /><title></title></head>
<body>
<form id="form1" runat="server">
  <asp:ScriptManager ID="Scriptmanager1" runat="server" />
  <h2><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_m_CategorySortOrder_Header %>" /></h2>
  <asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_m_CategorySortOrder_SubHeader %>" />
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p>
        <asp:Label ID="Label7" runat="server" Text="<%$ Resources:Resource, Admin_m_CategorySortOrder_Parent %>" />:
        <asp:DropDownList ID="cboOtherProduct" runat="server" AutoPostBack="true" />
        <asp:Label ID="Label1" runat="server" Text="" />
      </p>
      <asp:Panel ID="Panel1" runat="server">
        <asp:Label ID="Label2" runat="server" Font-Bold="true" Text="<%$ Resources:Resource, Admin_m_CategorySortOrder_SubCategory %>" />
        <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ID" AutoGenerateColumns="false" CellPadding="4">
          <Columns>
            <asp:BoundField DataField="Name" ReadOnly="true" HeaderText="<%$ Resources:Resource, Admin_m_CategorySortOrder_Name %>" />
            <asp:TemplateField HeaderText="<%$ Resources:Resource, Admin_m_CategorySortOrder_SortOrder %>">
              <ItemTemplate><%# Eval("CategorySortOrder") %></ItemTemplate>
              <EditItemTemplate><asp:TextBox ID="txtSortOrder" runat="server" Width="50" Text='<%# Bind("CategorySortOrder") %>' /></EditItemTemplate>
            </asp:TemplateField>
            <asp:CommandField ShowEditButton="true" />
          </Columns>
        </asp:GridView>
        <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" />
      </asp:Panel>
      <asp:Panel ID="pnlAdd" runat="server" />
      <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
        SelectCommand="SELECT [ID], [Name], [CategorySortOrder] FROM [Catalog].[Category] WHERE [ParentCategory] = @ParentCategory ORDER BY [CategorySortOrder]"
        UpdateCommand="UPDATE [Catalog].[Category] SET [CategorySortOrder] = ISNULL(@CategorySortOrder, 0) WHERE [ID] = @ID">
        <SelectParameters>
          <asp:ControlParameter Name="ParentCategory" ControlID="cboOtherProduct" PropertyName="SelectedValue" Type="String" />
        </SelectParameters>
        <UpdateParameters>
          <asp:Parameter Name="CategorySortOrder" Type="Int32" />
          <asp:Parameter Name="ID" Type="String" />
        </UpdateParameters>
      </asp:SqlDataSource>
    </ContentTemplate>
  </asp:UpdatePanel>
  <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
    <ProgressTemplate>...</ProgressTemplate>
  </asp:UpdateProgress>
  <asp:TreeView ID="TreeView1" runat="server" Visible="false" />
  <br />
  <asp:Button ID="btnOK" runat="server" Text="<%$ Resources:Resource, Admin_m_CategorySortOrder_Close %>" />
</form>
</body>
</html>
