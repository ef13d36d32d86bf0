<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_SQLexec, 005_part" MasterPageFile="~/admin/Admin.master" %>
<asp:Content ID="Content1" ContentPlaceHolderID="ContentPlaceHolder1" runat="server">
  <h1>SQL</h1>
  <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="0">
    <asp:View ID="View1" runat="server">
      <p>Login: <asp:TextBox ID="txtlogin" runat="server" />
        Password: <asp:TextBox ID="txtPWD" runat="server" TextMode="Password" />
        <asp:Button ID="Button2" runat="server" Text="OK" /></p>
    </asp:View>
    <asp:View ID="View2" runat="server">
      <asp:UpdatePanel ID="UpdatePanel1" runat="server">
        <ContentTemplate>
          <asp:TextBox ID="TextBox1" runat="server" TextMode="MultiLine" Rows="8" Columns="90" /><br />
          <asp:LinkButton ID="LinkButton1" runat="server" OnClick="LinkButton1_Click" Text="VAcurrent" /><br />
          <asp:CheckBox ID="CheckBox1" runat="server" Text="SELECT (show the result)" Checked="true" />
          <asp:Button ID="Button1" runat="server" Text="Execute" /><br />
          <asp:Label ID="lblError" runat="server" ForeColor="Red" Visible="false" />
          <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="true" />
          <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:TallalinConnectionString %>" />
          <asp:UpdateProgress ID="UpdateProgress1" runat="server" AssociatedUpdatePanelID="UpdatePanel1">
            <ProgressTemplate><asp:Literal runat="server" Text="<%$ Resources:Resource, Admin_Loading %>" /></ProgressTemplate>
          </asp:UpdateProgress>
        </ContentTemplate>
      </asp:UpdatePanel>
    </asp:View>
  </asp:MultiView>
</asp:Content>
