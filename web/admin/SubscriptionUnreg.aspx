<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_SubscriptionUnreg, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_Subscription_Unreg_Header %>" /></h1>
  <p><asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_Subscription_Unreg_SubHeader %>" />
    <asp:Label ID="lblSplit3" runat="server" Text="[ " />
    <asp:HyperLink ID="lnkHyperSubscription" runat="server" NavigateUrl="subscription.aspx" Text="<%$ Resources:Resource, Admin_Subscription_RegUsers %>" />
    <asp:Label ID="lblSplit2" runat="server" Text=" | " />
    <asp:HyperLink ID="lnkHyperSubscription_DeactivateReason" runat="server" NavigateUrl="SubscribeDeactivateReason.aspx" Text="<%$ Resources:Resource, Admin_Subscription_DeactiveReason %>" />
    <asp:Label ID="lblSplit1" runat="server" Text=" ]" /></p>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="ID" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
        <Columns>
          <asp:BoundField DataField="Email" HeaderText="<%$ Resources:Resource, Admin_Subscription_Unreg_Email %>" />
          <asp:BoundField DataField="RegDate" HeaderText="<%$ Resources:Resource, Admin_Subscription_Unreg_Added %>" />
          <asp:BoundField DataField="ActivateDate" HeaderText="<%$ Resources:Resource, Admin_Subscription_Unreg_Activated %>" />
          <asp:CheckBoxField DataField="Enable" HeaderText="<%$ Resources:Resource, Admin_Subscription_Unreg_Status %>" />
        </Columns>
      </asp:GridView>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
  <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [Email], [RegDate], [ActivateDate], [Enable] FROM [dbo].[Subscribe] ORDER BY [RegDate] DESC" />
</asp:Content>
