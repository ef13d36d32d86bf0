<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_Subscription, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblCustomer" runat="server" Text="<%$ Resources:Resource, Admin_Subscription_Header %>" /></h1>
  <p><asp:Label ID="lblCustomerName" runat="server" Text="<%$ Resources:Resource, Admin_Subscription_RegUsers %>" />
    <asp:Label ID="lblSplit3" runat="server" Text="[ " />
    <asp:HyperLink ID="lnkHyperSubscription_Unreg" runat="server" NavigateUrl="SubscriptionUnreg.aspx" Text="<%$ Resources:Resource, Admin_Subscription_UnRegUsers %>" />
    <asp:Label ID="lblSplit2" runat="server" Text=" | " />
    <asp:HyperLink ID="lnkHyperSubscription_DeactivateReason" runat="server" NavigateUrl="SubscribeDeactivateReason.aspx" Text="<%$ Resources:Resource, Admin_Subscription_DeactiveReason %>" />
    <asp:Label ID="lblSplit1" runat="server" Text=" ]" /></p>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <asp:GridView ID="GridView1" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ID" AutoGenerateColumns="false" AllowPaging="true" PageSize="20">
        <Columns>
          <asp:BoundField DataField="Login" HeaderText="<%$ Resources:Resource, Admin_Subscription_Login %>" />
          <asp:BoundField DataField="FirstName" HeaderText="<%$ Resources:Resource, Admin_Subscription_FirstName %>" />
          <asp:BoundField DataField="LastName" HeaderText="<%$ Resources:Resource, Admin_Subscription_LastName %>" />
          <asp:BoundField DataField="Email" HeaderText="<%$ Resources:Resource, Admin_Subscription_Email %>" />
          <asp:BoundField DataField="RegistrationDateTime" HeaderText="<%$ Resources:Resource, Admin_Subscription_Date %>" />
          <asp:TemplateField>
            <ItemTemplate><asp:LinkButton ID="lnkMore" runat="server" CommandName="SelectID" CommandArgument='<%# Eval("ID") %>' Text="<%$ Resources:Resource, Admin_Subscription_More %>" /></ItemTemplate>
          </asp:TemplateField>
        </Columns>
      </asp:GridView>
      <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [Login], [FirstName], [LastName], [Email], [RegistrationDateTime] FROM [Customers].[Customer] WHERE [Subscribed4News] = 'True' ORDER BY [RegistrationDateTime] DESC" />
</asp:Content>
