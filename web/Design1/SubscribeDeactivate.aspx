<%@ Page Language="C#" AutoEventWireup="false" Inherits="SubscribeDeactivate, 004_part" MasterPageFile="~/Design1/MasterPage.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h2><asp:Label ID="lblPageName" runat="server" Text="<%$ Resources:Resource, Client_SubscribeDeactivate_Header %>" /></h2>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_SubscribeDeactivate_ProcessingQuery %>" /></ProgressTemplate>
      </asp:UpdateProgress>
      <asp:Label ID="lblDeactivateReason" runat="server" Visible="false" />
      <asp:Label ID="lblError" runat="server" Visible="false" ForeColor="Red" />
      <asp:Label ID="lblUnregSubscribeResult" runat="server" ForeColor="Red" />
      <asp:Panel ID="pnlPanelMain" runat="server" DefaultButton="btnDeactivate">
        <asp:Label ID="lblSubscribeD_EmailAdress" runat="server" Text="<%$ Resources:Resource, Client_SubscribeDeactivate_Email %>" />
        <asp:TextBox ID="txtEmailAdress" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtEmailAdress" Display="Dynamic" Text="*" />
        <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtEmailAdress" Display="Dynamic" Text="*" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" /><br />
        <asp:Label ID="lblSubscribeD_Reason" runat="server" Text="<%$ Resources:Resource, Client_SubscribeDeactivate_Reason %>" /><br />
        <asp:TextBox ID="txtDeactivateReason" runat="server" TextMode="MultiLine" Rows="4" Columns="60" /><br />
        <asp:Button ID="btnDeactivate" runat="server" OnClick="btnDeactivate_Click" Text="<%$ Resources:Resource, Client_SubscribeDeactivate_Delete %>" />
      </asp:Panel>
    </ContentTemplate>
  </asp:UpdatePanel>
</asp:Content>
