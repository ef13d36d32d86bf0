<%@ Page Language="C#" AutoEventWireup="false" Inherits="OrderNotification, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1><asp:Label ID="lblAdminHead" runat="server" Text="<%$ Resources:Resource, Admin_OrderNotification_Header %>" /></h1>
  <asp:UpdatePanel ID="UpdatePanel1" runat="server">
    <ContentTemplate>
      <p><asp:Label ID="lblAdminSubHead" runat="server" Text="<%$ Resources:Resource, Admin_OrderNotification_SubHeader %>" />
        <asp:Label ID="lblSplit3" runat="server" Text="[ " />
        <asp:LinkButton ID="LinkButton1" runat="server" Text="<%$ Resources:Resource, Admin_Insert %>" />
        <asp:Label ID="lblSplit2" runat="server" Text=" ]" />
        <asp:LinkButton ID="LinkButton2" runat="server" Visible="false" Text="<%$ Resources:Resource, Admin_HeadCmdHide %>" />
        <asp:Label ID="lblSplit1" runat="server" Visible="false" Text=" ]" /></p>
      <asp:GridView ID="GridView2" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ID" AutoGenerateColumns="false" AllowPaging="true">
        <Columns>
          <asp:CommandField ShowSelectButton="true" SelectText="<%$ Resources:Resource, Admin_Select %>" />
          <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_OrderNotification_Name %>" />
          <asp:BoundField DataField="Adress" HeaderText="<%$ Resources:Resource, Admin_OrderNotification_EmailAddress %>" />
          <asp:CheckBoxField DataField="OnSendOrder" HeaderText="<%$ Resources:Resource, Admin_OrderNotification_Header %>" />
        </Columns>
      </asp:GridView>
      <asp:Label ID="Message" runat="server" ForeColor="Red" Visible="false" />
      <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="ID" AutoGenerateRows="false" Visible="false">
        <Fields>
          <asp:BoundField DataField="Name" HeaderText="<%$ Resources:Resource, Admin_OrderNotification_Name %>" />
          <asp:BoundField DataField="Adress" HeaderText="<%$ Resources:Resource, Admin_OrderNotification_EmailAddress %>" />
          <asp:CheckBoxField DataField="OnSendOrder" HeaderText="<%$ Resources:Resource, Admin_OrderNotification_Header %>" />
          <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" ShowInsertButton="true" />
        </Fields>
      </asp:DetailsView>
      <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
        <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
      </asp:UpdateProgress>
    </ContentTemplate>
  </asp:UpdatePanel>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [Name], [Adress], [OnSendOrder] FROM [Settings].[SMSModule] ORDER BY [ID]" />
  <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>"
    SelectCommand="SELECT [ID], [Name], [Adress], [OnSendOrder] FROM [Settings].[SMSModule] WHERE [ID] = @ID"
    InsertCommand="INSERT INTO [Settings].[SMSModule] ([Name], [Adress], [OnSendOrder]) VALUES (@Name, @Adress, @OnSendOrder)"
    UpdateCommand="UPDATE [Settings].[SMSModule] SET [Name] = @Name, [Adress] = @Adress, [OnSendOrder] = @OnSendOrder WHERE [ID] = @ID"
    DeleteCommand="DELETE FROM [Settings].[SMSModule] WHERE [ID] = @ID">
    <SelectParameters><asp:ControlParameter Name="ID" ControlID="GridView2" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
    <InsertParameters><asp:Parameter Name="Name" /><asp:Parameter Name="Adress" /><asp:Parameter Name="OnSendOrder" Type="Boolean" /></InsertParameters>
    <UpdateParameters><asp:Parameter Name="Name" /><asp:Parameter Name="Adress" /><asp:Parameter Name="OnSendOrder" Type="Boolean" /><asp:Parameter Name="ID" Type="Int32" /></UpdateParameters>
    <DeleteParameters><asp:Parameter Name="ID" Type="Int32" /></DeleteParameters>
  </asp:SqlDataSource>
</asp:Content>
