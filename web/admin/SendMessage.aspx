<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_SendMessage, 005_part" MasterPageFile="~/admin/Admin.master" ValidateRequest="false" %>
<%@ Register Assembly="FredCK.FCKeditorV2" Namespace="FredCK.FCKeditorV2" TagPrefix="FCKeditorV2" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_Header %>" /></h1>
  <p><asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_SubHeader %>" />
    <asp:Label ID="lblSplit1" runat="server" Text="[ " />
    <asp:LinkButton ID="lnkDeleteFirst" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdCleanAll %>" />
    <asp:Label ID="lblSplit2" runat="server" Text=" | " />
    <asp:LinkButton ID="LinkGoToTemplates" runat="server" PostBackUrl="MailFormat.aspx" Text="<%$ Resources:Resource, Admin_HeadCmdTemplates %>" />
    <asp:Label ID="lblSplit3" runat="server" Text=" ]" /></p>
  <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ID" AutoGenerateColumns="false" AllowPaging="true" PageSize="10">
    <Columns>
      <asp:BoundField DataField="SendDate" HeaderText="<%$ Resources:Resource, Admin_SendMessage_Date %>" />
      <asp:BoundField DataField="Title" HeaderText="<%$ Resources:Resource, Admin_SendMessage_Title %>" />
      <asp:BoundField DataField="MessageText" HeaderText="<%$ Resources:Resource, Admin_SendMessage_HeadText %>" HtmlEncode="false" />
    </Columns>
  </asp:GridView>
  <p><asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_SendNews %>" />
    <asp:Label ID="lblSplit4" runat="server" Text="[ " />
    <asp:LinkButton ID="LinkButton1" runat="server" PostBackUrl="subscription.aspx" Text="<%$ Resources:Resource, Admin_SendMessage_ViewAddresses %>" />
    <asp:Label ID="lblSplit5" runat="server" Text=" | " />
    <asp:LinkButton ID="lnkDeleteSecond" runat="server" Text="<%$ Resources:Resource, Admin_HeadCmdCleanAll %>" />
    <asp:Label ID="lblSplit6" runat="server" Text=" ]" />
    <asp:Label ID="Label6" runat="server" /></p>
  <asp:Label ID="lblInfo" runat="server" ForeColor="Green" />
  <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" />
  <asp:Panel ID="pnlAdd" runat="server">
    <p><asp:Label ID="Label5" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_TitleAnnotation %>" /></p>
    <p><asp:Label ID="Label1" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_Title %>" />
      <asp:TextBox ID="txtTitle" runat="server" Columns="70" MaxLength="255" /></p>
    <p><asp:DropDownList ID="DropDownList1" runat="server" DataSourceID="SqlDataSource3" DataTextField="FormatName" DataValueField="ID" />
      <asp:Button ID="Button1" runat="server" OnClick="onTemplateClick" CausesValidation="false" Text="<%$ Resources:Resource, Admin_HeadCmdTemplates %>" /></p>
    <asp:Panel ID="Panel1" runat="server">
      <asp:Label ID="Label4" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_HeadText %>" />
      <asp:Label ID="Label13" runat="server" Text=" *" /><br />
      <FCKeditorV2:FCKeditor ID="FCKeditor1" runat="server" Width="600px" Height="250px" />
    </asp:Panel>
    <asp:Panel ID="Panel4" runat="server">
      <asp:Localize ID="Localize_Admin_SendMessage_SupportedTags" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_SupportedTags %>" />
      <asp:TextBox ID="txtIncludedTEG" runat="server" ReadOnly="true" Text="#NAME#" />
    </asp:Panel>
    <asp:Panel ID="Panel2" runat="server">
      <asp:RadioButton ID="rbToAll" runat="server" GroupName="Whom" Checked="true" Text="<%$ Resources:Resource, Admin_SendMessage_All %>" />
      <asp:RadioButton ID="rbToREG" runat="server" GroupName="Whom" Text="<%$ Resources:Resource, Admin_SendMessage_RegUsers %>" />
      <asp:RadioButton ID="rbToUnReg" runat="server" GroupName="Whom" Text="<%$ Resources:Resource, Admin_SendMessage_UnRegUsers %>" />
    </asp:Panel>
    <p><asp:Button ID="btnSend" runat="server" Text="<%$ Resources:Resource, Admin_SendMessage_Send %>" /></p>
  </asp:Panel>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:AdvantConnectionString %>"
    SelectCommand="SELECT [ID], [Title], [MessageText], [SendDate] FROM [dbo].[MessageLog] ORDER BY [SendDate] DESC" />
  <asp:SqlDataSource ID="SqlDataSource3" runat="server" ConnectionString="<%$ ConnectionStrings:AdvantConnectionString %>"
    SelectCommand="SELECT [ID], [FormatName] FROM [Settings].[MailFormat] WHERE [FormatType] = 5 ORDER BY [SortOrder]" />
</asp:Content>
