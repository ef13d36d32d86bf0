<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_SubscribeDeactivateReason, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_Subscription_DeactivateReason_Header %>" /></h1>
  <p><asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_Subscription_DeactiveReason %>" />
    <asp:Label ID="lblSplit3" runat="server" Text="[ " />
    <asp:HyperLink ID="lnkHyperSubscription" runat="server" NavigateUrl="subscription.aspx" Text="<%$ Resources:Resource, Admin_Subscription_RegUsers %>" />
    <asp:Label ID="lblSplit2" runat="server" Text=" | " />
    <asp:HyperLink ID="lnkHyperSubscription_Unreg" runat="server" NavigateUrl="SubscriptionUnreg.aspx" Text="<%$ Resources:Resource, Admin_Subscription_UnRegUsers %>" />
    <asp:Label ID="Label1" runat="server" Text=" ]" /></p>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="ID" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
        <Columns>
          <asp:BoundField DataField="AddDate" HeaderText="<%$ Resources:Resource, Admin_Subscription_DeactivateReason_Date %>" />
          <asp:BoundField DataField="MessageText" HeaderText="<%$ Resources:Resource, Admin_Subscription_DeactiveReason %>" />
        </Columns>
      </asp:GridView>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
  <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [MessageText], [AddDate] FROM [dbo].[SubscribeDeactivateReason] ORDER BY [AddDate] DESC" />
</asp:Content>
