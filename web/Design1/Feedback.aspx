<%@ Page Language="C#" AutoEventWireup="false" Inherits="Feedback, 004_part" MasterPageFile="~/Design1/MasterPage.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h2><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Feedback_Header %>" /></h2>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="0">
        <asp:View ID="View1" runat="server">
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Feedback_Name %>" />: <asp:TextBox ID="txtSenderName" runat="server" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtSenderName" Display="Dynamic" Text="<%$ Resources:Resource, Client_Feedback_RequiredField %>" /><br />
          E-mail: <asp:TextBox ID="txtEmail" runat="server" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidator3" runat="server" ControlToValidate="txtEmail" Display="Dynamic" Text="<%$ Resources:Resource, Client_Feedback_RequiredField %>" />
          <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtEmail" Display="Dynamic" Text="*" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Feedback_Subject %>" />: <asp:TextBox ID="txtSubject" runat="server" />
          <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtSubject" Display="Dynamic" Text="<%$ Resources:Resource, Client_Feedback_RequiredField %>" /><br />
          <asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Feedback_MessageText %>" />:
          <asp:RequiredFieldValidator ID="RequiredFieldValidator4" runat="server" ControlToValidate="txtMessage" Display="Dynamic" Text="<%$ Resources:Resource, Client_Feedback_RequiredField %>" /><br />
          <asp:TextBox ID="txtMessage" runat="server" TextMode="MultiLine" Rows="8" Columns="60" /><br />
          <asp:Button ID="btnSend" runat="server" Text="<%$ Resources:Resource, Client_Feedback_Send %>" />
        </asp:View>
        <asp:View ID="View2" runat="server">
          <asp:Label ID="lblMessage" runat="server" />
        </asp:View>
      </asp:MultiView>
    </ContentTemplate>
  </asp:UpdatePanel>
</asp:Content>
