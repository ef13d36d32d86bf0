<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_m_Category, 006_part" %>
<%-- The catalogue master's popup for adding (?CategoryID=parent) and editing (?ID=category) a category.
     Its code refuses whoever is not the administrator; its work is done by the data source below. A new category
     gets the key 'ID1' + 7 digits of ID2, and is not added when a category of that name exists (as
     AdvCatalog.ManageCategory adds one only when Category_Exist finds none). --%>
<!DOCTYPE html>
<html>
<head runat="server"><meta http-equiv="Content-Type" content="text/html; charset=utf-8" /><title><asp:Literal ID="LiteralTitle" runat="server" Text="<%$ Resources:Resource, Admin_m_Category_Header %>" /></title></head>
<body>
<form id="form1" runat="server">
  <h2><asp:Localize ID="LocalizeHeader" runat="server" Text="<%$ Resources:Resource, Admin_m_Category_Header %>" /></h2>
  <asp:Localize ID="LocalizeSubHeader" runat="server" Text="<%$ Resources:Resource, Admin_m_Category_SubHeader %>" />
  <asp:FormView ID="FormView1" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ID" DefaultMode="Edit">
    <EmptyDataTemplate>
      <p><asp:Button ID="btnNew" runat="server" CommandName="New" CausesValidation="false" Text="<%$ Resources:Resource, Admin_m_Category_Add %>" /></p>
    </EmptyDataTemplate>
    <InsertItemTemplate>
      <table cellpadding="3">
        <tr><td><asp:Localize ID="LocalizeName" runat="server" Text="<%$ Resources:Resource, Admin_m_Category_Name %>" /></td>
            <td><asp:TextBox ID="txtName" runat="server" Width="350" Text='<%# Bind("Name") %>' />
                <asp:RequiredFieldValidator ID="rfvName" runat="server" ControlToValidate="txtName" ForeColor="Red" Display="Dynamic" ErrorMessage="<%$ Resources:Resource, Admin_m_Category_NoName %>" /></td></tr>
        <tr><td valign="top"><asp:Localize ID="LocalizeDescription" runat="server" Text="<%$ Resources:Resource, Admin_m_Category_Description %>" /></td>
            <td><asp:TextBox ID="txtDescription" runat="server" TextMode="MultiLine" Width="350" Rows="4" Text='<%# Bind("Description") %>' /></td></tr>
        <tr><td><asp:Localize ID="LocalizeSortOrder" runat="server" Text="<%$ Resources:Resource, Admin_m_Category_SortOrder %>" /></td>
            <td><asp:TextBox ID="txtSortOrder" runat="server" Width="60" Text='<%# Bind("CategorySortOrder") %>' /></td></tr>
        <tr><td><asp:Localize ID="LocalizeActive" runat="server" Text="<%$ Resources:Resource, Admin_m_Category_Active %>" /></td>
            <td><asp:CheckBox ID="chkEnabled" runat="server" Checked="true" /></td></tr>
      </table>
      <asp:Button ID="btnInsert" runat="server" CommandName="Insert" Text="<%$ Resources:Resource, Admin_m_Category_Add %>" />
      <asp:Button ID="btnCancel" runat="server" CommandName="Cancel" CausesValidation="false" Text="X" />
    </InsertItemTemplate>
    <EditItemTemplate>
      <table cellpadding="3">
        <tr><td><asp:Localize ID="LocalizeName" runat="server" Text="<%$ Resources:Resource, Admin_m_Category_Name %>" /></td>
            <td><asp:TextBox ID="txtName" runat="server" Width="350" Text='<%# Bind("Name") %>' />
                <asp:RequiredFieldValidator ID="rfvName" runat="server" ControlToValidate="txtName" ForeColor="Red" Display="Dynamic" ErrorMessage="<%$ Resources:Resource, Admin_m_Category_NoName %>" /></td></tr>
        <tr><td valign="top"><asp:Localize ID="LocalizeDescription" runat="server" Text="<%$ Resources:Resource, Admin_m_Category_Description %>" /></td>
            <td><asp:TextBox ID="txtDescription" runat="server" TextMode="MultiLine" Width="350" Rows="4" Text='<%# Bind("Description") %>' /></td></tr>
        <tr><td><asp:Localize ID="LocalizeSortOrder" runat="server" Text="<%$ Resources:Resource, Admin_m_Category_SortOrder %>" /></td>
            <td><asp:TextBox ID="txtSortOrder" runat="server" Width="60" Text='<%# Bind("CategorySortOrder") %>' /></td></tr>
        <tr><td><asp:Localize ID="LocalizeActive" runat="server" Text="<%$ Resources:Resource, Admin_m_Category_Active %>" /></td>
            <td><asp:CheckBox ID="chkEnabled" runat="server" Checked='<%# Bind("Enabled") %>' /></td></tr>
      </table>
      <asp:Button ID="btnUpdate" runat="server" CommandName="Update" Text="<%$ Resources:Resource, Admin_m_Category_Save %>" />
    </EditItemTemplate>
  </asp:FormView>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [Name], [Description], [CategorySortOrder], [Enabled] FROM [Catalog].[Category] WHERE [ID] = @ID"
    InsertCommand="INSERT INTO [Catalog].[Category] ([ID], [Name], [ParentCategory], [Description], [CategorySortOrder], [Enabled]) SELECT N'TEMP', @Name, @ParentCategory, @Description, ISNULL(@CategorySortOrder, 0), @Enabled WHERE NOT EXISTS (SELECT [ID2] FROM [Catalog].[Category] WHERE [Name] = @Name); UPDATE [Catalog].[Category] SET [ID] = N'ID' + CAST(10000000 + [ID2] AS nvarchar(10)) WHERE [ID] = N'TEMP'"
    UpdateCommand="UPDATE [Catalog].[Category] SET [Name] = @Name, [Description] = @Description, [CategorySortOrder] = ISNULL(@CategorySortOrder, 0), [Enabled] = @Enabled WHERE [ID] = @ID">
    <SelectParameters><asp:QueryStringParameter Name="ID" QueryStringField="ID" Type="String" /></SelectParameters>
    <InsertParameters>
      <asp:Parameter Name="Name" Type="String" />
      <asp:QueryStringParameter Name="ParentCategory" QueryStringField="CategoryID" DefaultValue="0" Type="String" />
      <asp:Parameter Name="Description" Type="String" />
      <asp:Parameter Name="CategorySortOrder" Type="Int32" DefaultValue="0" />
      <asp:ControlParameter Name="Enabled" ControlID="FormView1$chkEnabled" PropertyName="Checked" Type="Boolean" />
    </InsertParameters>
    <UpdateParameters>
      <asp:Parameter Name="Name" Type="String" />
      <asp:Parameter Name="Description" Type="String" />
      <asp:Parameter Name="CategorySortOrder" Type="Int32" DefaultValue="0" />
      <asp:Parameter Name="Enabled" Type="Boolean" />
      <asp:Parameter Name="ID" Type="String" />
    </UpdateParameters>
  </asp:SqlDataSource>
  <p><input type="button" value="OK" onclick="if (window.opener) { window.opener.location = 'root.aspx'; } self.close();" /></p>
</form>
</body>
</html>
