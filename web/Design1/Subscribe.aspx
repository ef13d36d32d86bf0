<%@ Page Language="C#" AutoEventWireup="false" Inherits="Subscribe, 004_part" MasterPageFile="~/Design1/MasterPage.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h2><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Subscribe_Header %>" /></h2>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Subscribe_ProcessingQuery %>" /></ProgressTemplate>
      </asp:UpdateProgress>
      <asp:Label ID="lblError" runat="server" Visible="false" ForeColor="Red" />
      <asp:Label ID="lblInfo" runat="server" Visible="false" />
      <asp:Label ID="lblActivated" runat="server" Visible="false" />
      <asp:Panel ID="Panel2" runat="server" DefaultButton="btnSubscribe">
        <asp:Label ID="Label3" runat="server" Text="<%$ Resources:Resource, Client_Subscribe_EmailForSubscribe %>" />
        <asp:TextBox ID="txtEmail" runat="server" />
        <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtEmail" Display="Dynamic" Text="*" />
        <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtEmail" Display="Dynamic" Text="<%$ Resources:Resource, Client_Subscribe_InvalidEmail %>" ValidationExpression="\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*" />
        <asp:Button ID="btnSubscribe" runat="server" OnClick="btnSubscribe_Click" Text="<%$ Resources:Resource, Client_Subscribe_Subscribe %>" /><br /><br />
        <a id="aDeactive" runat="server" href="SubscribeDeactivate.aspx"><asp:Localize runat="server" Text="<%$ Resources:Resource, Client_Subscribe_DeactiveSubscribe %>" /></a>
      </asp:Panel>
    </ContentTemplate>
  </asp:UpdatePanel>
</asp:Content>
