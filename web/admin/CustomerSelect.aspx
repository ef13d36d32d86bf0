<%@ Page Language="C#" AutoEventWireup="false" Inherits="CustomerSearch, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblHead" runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_aspx %>" /></h1>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p><asp:Label ID="lblSubHead" runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Find %>" /></p>
      <table>
        <tr><td><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Login %>" /></td><td><asp:TextBox ID="txtLogin" runat="server" /></td></tr>
        <tr><td><asp:Label ID="Label2" runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Name %>" /></td><td><asp:TextBox ID="txtFirstName" runat="server" /></td></tr>
        <tr><td><asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Surname %>" /></td><td><asp:TextBox ID="txtLastName" runat="server" /></td></tr>
        <tr><td><asp:Label ID="Label4" runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Email %>" /></td><td><asp:TextBox ID="txtEmail" runat="server" /></td></tr>
        <tr><td></td><td><asp:Button ID="btnSearch" runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Find %>" /></td></tr>
      </table>
      <asp:DataList ID="DataListCustomers" runat="server" Width="100%" OnItemCommand="DataListCustomers_ItemCommand">
        <HeaderTemplate>
          <table width="100%" style="table-layout: fixed"><tr>
            <th width="16%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Login1 %>" /></th>
            <th width="14%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Name1 %>" /></th>
            <th width="14%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Surname1 %>" /></th>
            <th width="20%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Email1 %>" /></th>
            <th width="16%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_RegDate1 %>" /></th>
            <th width="10%"><asp:Localize runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_UserType1 %>" /></th>
            <th width="10%"></th>
          </tr></table>
        </HeaderTemplate>
        <ItemTemplate>
          <table width="100%" style="table-layout: fixed"><tr>
            <td width="16%"><asp:LinkButton ID="lnkCustomer" runat="server" CommandName="ShowCustomerInfo" CommandArgument='<%# Eval("ID") %>' Text='<%# Server.HtmlEncode(Convert.ToString(Eval("Login"))) %>' /></td>
            <td width="14%"><%# Server.HtmlEncode(Convert.ToString(Eval("FirstName"))) %></td>
            <td width="14%"><%# Server.HtmlEncode(Convert.ToString(Eval("LastName"))) %></td>
            <td width="20%"><%# Server.HtmlEncode(Convert.ToString(Eval("Email"))) %></td>
            <td width="16%"><%# Eval("RegistrationDateTime") %></td>
            <td width="10%"><%# Server.HtmlEncode(Convert.ToString(Eval("GroupName"))) %></td>
            <td width="10%"><asp:LinkButton ID="lnkDelete" runat="server" CommandName="DeleteCustomer" CommandArgument='<%# Eval("ID") %>' Text="<%$ Resources:Resource, Admin_Delete %>" OnClientClick="return confirm('Delete this customer?');" /></td>
          </tr></table>
        </ItemTemplate>
      </asp:DataList>
      <asp:Panel ID="PanelPading" runat="server">
        <asp:Label ID="lblStatus" runat="server" /><br />
        <a id="hrefFirst" runat="server" onserverclick="ShowFirst">&lt;&lt;</a>
        <a id="hrefPrevious" runat="server" onserverclick="ShowPrevious">&lt;</a>
        <a id="hrefNext" runat="server" onserverclick="ShowNext">&gt;</a>
        <a id="hrefLast" runat="server" onserverclick="ShowLast">&gt;&gt;</a>
        &nbsp; <asp:Label ID="Label10" runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Page %>" />:
        <asp:TextBox ID="TextBox1" runat="server" Width="40px" />
        <asp:Button ID="Button1" runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Go %>" />
        <asp:Label ID="lblPageNoFound" runat="server" ForeColor="Red" Visible="false" Text="*" />
        <asp:Label ID="intCurrIndex" runat="server" Visible="false" />
        <asp:Label ID="intPageSize" runat="server" Visible="false" />
        <asp:Label ID="intRecordCount" runat="server" Visible="false" />
      </asp:Panel>
      <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_CustomerSearch_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
</asp:Content>
